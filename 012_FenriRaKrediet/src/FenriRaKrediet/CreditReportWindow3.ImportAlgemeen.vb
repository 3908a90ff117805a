' Fills the general section of the credit report window from the database record of the current
' relation, and copies multi-row explanation data over from a previous year. ImportRecordAlgemeen
' reads one relation query through an ODBC reader and then runs two address lookups. It then
' derives the reporting periods, the bank choice and the legal form. When a business activity is
' known, it also adds one row to virtualPMdtToelichtingWenvMeervoudig.
' KopieerMeervoudigeRijenVorigJaar copies rows selected by ID from a previous-year table into one
' or two target tables, giving each copy a new GUID and a period flag. The import does nothing
' when pub_iRelatieID is zero.
Imports System.Data.Odbc
Imports System.ServiceModel
Imports System.Windows
Imports System.Windows.Controls
Imports BRANODEX

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow3
    Inherits System.Windows.Window

    ''' <summary>
    ''' Controls filled by ImportRecordAlgemeen; the statutory postal code and place come from
    ''' address type 4, not from the general address.
    ''' </summary>
    Friend WithEvents txtPostalCodeStatutoryPlaceOfResidence As System.Windows.Controls.TextBox
    Friend WithEvents txtStatutoryPlaceOfResidence As System.Windows.Controls.TextBox
    Friend WithEvents txtDateEstablishmentEntity As BRANODEX.DatePicker
    Friend WithEvents cmbLegalForm As System.Windows.Controls.ComboBox
    Friend WithEvents txtEmailAddressFull As System.Windows.Controls.TextBox
    Friend WithEvents txtbankcd_RegistrationChamberOfCommerce As System.Windows.Controls.TextBox
    Friend WithEvents chkAlgemeenPostbusAdres As System.Windows.Controls.CheckBox
    Friend WithEvents chkAlgemeenBuitenlandsAdres As System.Windows.Controls.CheckBox
    ''' <summary>
    ''' Each address field has an NL and an Abroad control. The import fills only one set, chosen by
    ''' the foreign flag returned with address type 1, and within that set fills either the PO box
    ''' number or the street, number, addition and description.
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
    Friend WithEvents txtCountryName_NL As System.Windows.Controls.TextBox
    Friend WithEvents txtCountryName_Abroad As System.Windows.Controls.TextBox
    Friend WithEvents txtDescriptionLocationNL As System.Windows.Controls.TextBox
    Friend WithEvents txtDescriptionLocationAbroad As System.Windows.Controls.TextBox
    Friend WithEvents txtNameIntermediary As System.Windows.Controls.TextBox
    Friend WithEvents txtDomicileIntermediary As System.Windows.Controls.TextBox
    Friend WithEvents txtNameCompiler As System.Windows.Controls.TextBox
    Friend WithEvents txtTelephoneNumberIntermediary As System.Windows.Controls.TextBox
    Friend WithEvents txtEmailAddressIntermediary As System.Windows.Controls.TextBox
    Friend WithEvents txtAccountNumberBank As System.Windows.Controls.TextBox
    Friend WithEvents cmbBankName As System.Windows.Controls.ComboBox
    Friend WithEvents txtSquareMeterSalesSurface As System.Windows.Controls.TextBox
    Friend WithEvents txtNumberLocations As System.Windows.Controls.TextBox
    Friend WithEvents txtSbiBusinessCode As System.Windows.Controls.TextBox
    Friend WithEvents cmbFinancialStatementType As System.Windows.Controls.ComboBox
    Friend WithEvents cmbBalanceSheetBeforeAfterAppropriationResults As System.Windows.Controls.ComboBox
    ''' <summary>
    ''' The current and previous financial period pickers are set from iRapportageJaar, and each
    ''' spans a whole calendar year.
    ''' </summary>
    Friend WithEvents txtStartDateForFinancialPeriod As BRANODEX.DatePicker
    Friend WithEvents txtEndDateForFinancialPeriod As BRANODEX.DatePicker
    Friend WithEvents txtDocumentCreationDate As BRANODEX.DatePicker
    Friend WithEvents chkDocumentAdoptionStatus As System.Windows.Controls.CheckBox
    Friend WithEvents txtDocumentAdoptionDate As BRANODEX.DatePicker
    Friend WithEvents txtGroupStructureUltimateParentName As System.Windows.Controls.TextBox
    Friend WithEvents txtStartDateForFinancialPeriodVorigePeriode As BRANODEX.DatePicker
    Friend WithEvents txtEndDateForFinancialPeriodVorigePeriode As BRANODEX.DatePicker

#Region " PostTransactions "
    ''' <summary>
    ''' For each ID in sIdArray, copies every current-period row of dtVorig into dtHuidig as a
    ''' current-period row and into dtHuidigVorigePeriode as a previous-period row. Either target
    ''' may be Nothing and is then skipped. Values move by column name, and a source column the
    ''' target lacks is dropped. An ID with no matching rows adds nothing.
    ''' </summary>
    Private Sub KopieerMeervoudigeRijenVorigJaar(sIdArray As String(), dtVorig As DataTable, Optional dtHuidig As DataTable = Nothing, Optional dtHuidigVorigePeriode As DataTable = Nothing)

        For i As Integer = 0 To sIdArray.Length - 1
            Dim sID As String = sIdArray(i).ToString()

            ' Only rows stored as current period in the source are taken, so its previous-period
            ' rows are never copied.
            Dim vorigeRijen As DataRow() = dtVorig.Select("ID='" & sID & "' AND IsVorigePeriode=0")

            For Each vorigeRij As DataRow In vorigeRijen
                Dim nieuweRij As DataRow = Nothing
                Dim sHuidigGuid As String = ""
                If dtHuidig IsNot Nothing Then
                    nieuweRij = dtHuidig.NewRow()
                    ' Each target gets its own new GUID, so one source row copied to both tables
                    ' ends up with two different GUIDs.
                    sHuidigGuid = Guid.NewGuid().ToString()
                End If

                Dim nieuweRijVorigePeriode As DataRow = Nothing
                Dim sHuidigVorigGuid As String = ""
                If dtHuidigVorigePeriode IsNot Nothing Then
                    nieuweRijVorigePeriode = dtHuidigVorigePeriode.NewRow()
                    sHuidigVorigGuid = Guid.NewGuid().ToString()
                End If

                ' The rename happens after the Select, so source rows under the old ID are found
                ' and then written into the targets under the new ID. sID stays renamed for the
                ' remaining rows of this ID.
                If sID = "BusinessPremisesWithSoilSpecification" Then ' dit scenario gebruikt ze niet meer
                    sID = "LandAndBuildingsSpecification"
                End If

                If dtHuidig IsNot Nothing Then
                    nieuweRij.Item("ID") = sID
                    nieuweRij.Item("GUID") = sHuidigGuid
                    nieuweRij.Item("IsVorigePeriode") = False
                End If
                If dtHuidigVorigePeriode IsNot Nothing Then
                    nieuweRijVorigePeriode.Item("ID") = sID
                    nieuweRijVorigePeriode.Item("GUID") = sHuidigVorigGuid
                    nieuweRijVorigePeriode.Item("IsVorigePeriode") = True
                End If

                For j As Integer = 0 To dtVorig.Columns.Count - 1
                    Dim sColumnName As String = dtVorig.Columns(j).ColumnName
                    ' ID, GUID and IsVorigePeriode were set above and must not be overwritten with
                    ' the source row's values.
                    If sColumnName <> "ID" And sColumnName <> "GUID" And sColumnName <> "IsVorigePeriode" Then
                        If sColumnName = "" And sID = "" Then
                            sColumnName = "Omschrijving"
                        End If
                        ' The value is read by position j, which matches the column name taken
                        ' from dtVorig at the same index.
                        Dim value As Object = vorigeRij(j)
                        ' Contains guards against a target with fewer columns than the source; a
                        ' column that exists only in dtVorig is simply not copied.
                        If dtHuidig IsNot Nothing AndAlso dtHuidig.Columns.Contains(sColumnName) Then
                            nieuweRij.Item(sColumnName) = value
                        End If
                        If dtHuidigVorigePeriode IsNot Nothing AndAlso dtHuidigVorigePeriode.Columns.Contains(sColumnName) Then
                            nieuweRijVorigePeriode.Item(sColumnName) = value
                        End If
                    End If
                Next
                If dtHuidig IsNot Nothing Then
                    ' The row is added only after all its columns are set.
                    dtHuidig.Rows.Add(nieuweRij)
                End If
                If dtHuidigVorigePeriode IsNot Nothing Then
                    dtHuidigVorigePeriode.Rows.Add(nieuweRijVorigePeriode)
                End If
            Next
        Next

    End Sub
#End Region
    ''' <summary>
    ''' Loads the general data for relation pub_iRelatieID into the form's controls. This covers the
    ''' relation fields, the general and statutory address, the compiler name, the reporting
    ''' periods, the adoption status, the bank and the legal form. It also adds one activity row to
    ''' the multi-row explanation table.
    ''' </summary>
    Private Sub ImportRecordAlgemeen()
        If pub_iRelatieID <> 0 Then
            Dim iRelatieID As Integer = CInt(pub_iRelatieID)
            ' 1. Haal de gegevens uit tblRelaties vandaan 
            Dim tblRelaties As String = PMfuncties.HaalSqlImportRecordAlgemeen(iRelatieID)
            Dim sRechtsvorm As String = ""
            Dim sNaamSamensteller As String = ""
            Dim sBedrijfsActiviteit As String = ""
            Dim bIsVST As Boolean = False

            Dim dtRelaties As OdbcDataReader
            dtRelaties = _pmDatabase.GetReader(tblRelaties)
            Try
                ' Every row read overwrites the same controls, so if the query returns several
                ' rows the last one wins.
                While dtRelaties.Read

                    ' Toegevoegd t.b.v. document
                    txtNameBusiness.Text = dtRelaties("BedrijfsNaam").ToString.Trim
                    txtStatutoryNameEntity.Text = dtRelaties("BedrijfsNaam").ToString.Trim
                    Try
                        ' An empty or unparseable date throws in Convert.ToDateTime, which clears
                        ' the picker instead of aborting the import.
                        Dim dDatumOpgericht As Date = Convert.ToDateTime(dtRelaties("DatumOpgericht").ToString)
                        txtDateEstablishmentEntity.SelectedDate = dDatumOpgericht
                    Catch ex As Exception
                        txtDateEstablishmentEntity.SelectedDate = Nothing
                    End Try
                    txtbankcd_RegistrationChamberOfCommerce.Text = dtRelaties("Kvknummer").ToString.Trim
                    txtEmailAddressFull.Text = dtRelaties("Email").ToString.Trim
                    txtAccountNumberBank.Text = dtRelaties("Bankrekeningnummer").ToString.Trim

                    ' CBool on a string accepts "True", "False" or a number. A NULL counts as
                    ' False; any other unreadable value throws, and the outer Catch then skips
                    ' every field after this one.
                    If IsDBNull(dtRelaties("KeuzeWinstverdelingVoor")) OrElse CBool(dtRelaties("KeuzeWinstverdelingVoor").ToString) = False Then
                        ' "Na" is the default for a NULL or False flag; only a true flag gives
                        ' "Voor".
                        cmbBalanceSheetBeforeAfterAppropriationResults.Text = "Na"
                    Else
                        cmbBalanceSheetBeforeAfterAppropriationResults.Text = "Voor"
                    End If
                    ' Kept in a local because the explanation row that uses it is built after the
                    ' reader is closed.
                    sBedrijfsActiviteit = dtRelaties("Bedrijfsactiviteit").ToString.Trim

                    txtNameIntermediary.Text = dtRelaties("Entiteit").ToString.Trim
                    txtDomicileIntermediary.Text = dtRelaties("EntiteitPlaats").ToString.Trim
                    txtTelephoneNumberIntermediary.Text = dtRelaties("EntiteitTelefoonNummer").ToString.Trim
                    txtEmailAddressIntermediary.Text = dtRelaties("EntiteitEmail").ToString.Trim

                    ' Kept local so an empty value can fall back to the staff name further down.
                    sNaamSamensteller = dtRelaties("Samensteller").ToString.Trim
                    txtGroupStructureUltimateParentName.Text = dtRelaties("Groepsnaam").ToString.Trim
                    sRechtsvorm = dtRelaties("Rechtsvorm").ToString.Trim
                    ' Same rule as above: a NULL counts as False.
                    bIsVST = Not IsDBNull(dtRelaties("chkRappSubAVA")) AndAlso CBool(dtRelaties("chkRappSubAVA").ToString)


                    Try
                        Dim dDatumVerg As Date = Convert.ToDateTime(dtRelaties("txtRappSubDatumVerg").ToString)
                        txtDocumentAdoptionDate.SelectedDate = dDatumVerg
                    Catch ex As Exception
                        txtDocumentAdoptionDate.SelectedDate = Nothing
                    End Try

                    ' Unlike the text fields above, these three values are not trimmed.
                    txtSbiBusinessCode.Text = dtRelaties("SbiCode").ToString
                    txtSquareMeterSalesSurface.Text = dtRelaties("Verkoopoppervlakte").ToString
                    txtNumberLocations.Text = dtRelaties("AantalVerkooplocaties").ToString

                End While
            Catch ex As Exception
                PMmisc.Information(ex.Message, Me)
            End Try

            ' The reader is closed after the loop even when a field failed, because the outer
            ' Catch reports the error and continues.
            dtRelaties.Close()

            ' 2. Haal adres gegevens uit tblAdressen
            Dim sStraat As String = ""
            Dim sHuisnummer As String = ""
            Dim sToevoeging As String = ""
            Dim sPostcode As String = ""
            Dim sPlaats As String = ""
            Dim sOmschrijving As String = ""
            Dim sRegio As String = ""
            Dim sLand As String = ""
            Dim bIsBuitenland As Boolean = False
            Dim bIsPostbus As Boolean = False

            ' Adresgegevens
            If PMfuncties.HaalAdres(_pmDatabase, iRelatieID, 1, sStraat, sHuisnummer, sToevoeging, sPostcode, sPlaats, sOmschrijving, sRegio, sLand, bIsBuitenland, "", bIsPostbus) Then
                ' Type 1 is the general address. For a PO box address, the house number value is
                ' shown as the PO box number.
                If bIsBuitenland = True Then
                    chkAlgemeenBuitenlandsAdres.IsChecked = True
                    If bIsPostbus Then
                        chkAlgemeenPostbusAdres.IsChecked = True
                        txtPOBoxNumberAbroad.Text = sHuisnummer
                    Else
                        txtStreetNameAbroad.Text = sStraat
                        txtHouseNumberAbroad.Text = sHuisnummer
                        txtHouseNumberAdditionAbroad.Text = sToevoeging
                        txtDescriptionLocationAbroad.Text = sOmschrijving
                    End If
                    txtPostalCodeAbroad.Text = sPostcode
                    txtPlaceOfResidenceAbroad.Text = sPlaats
                    txtCountryName_Abroad.Text = sLand

                Else
                    If bIsPostbus Then
                        chkAlgemeenPostbusAdres.IsChecked = True

                        txtPOBoxNumberNL.Text = sHuisnummer
                    Else
                        txtStreetNameNL.Text = sStraat
                        txtHouseNumberNL.Text = sHuisnummer
                        txtHouseNumberAdditionNL.Text = sToevoeging
                        txtDescriptionLocationNL.Text = sOmschrijving
                    End If
                    txtPostalCodeNL.Text = sPostcode
                    txtPlaceOfResidenceNL.Text = sPlaats
                    txtNameRegionNL.Text = sRegio
                    ' Domestic addresses get a fixed country name instead of sLand, and only
                    ' domestic addresses show a region.
                    txtCountryName_NL.Text = "Nederland"

                End If
            End If

            ' Statutair adres, bezoekadres ongeacht binnen/buit/postbus
            If PMfuncties.HaalAdres(_pmDatabase, iRelatieID, 4, sStraat, sHuisnummer, sToevoeging, sPostcode, sPlaats, sOmschrijving, sRegio, sLand, bIsBuitenland, "", bIsPostbus) Then
                ' The type 4 lookup reuses the same variables. Only the postcode and place are
                ' shown, whatever the foreign or PO box flags say.
                txtPostalCodeStatutoryPlaceOfResidence.Text = sPostcode
                txtStatutoryPlaceOfResidence.Text = sPlaats
            End If

            If sNaamSamensteller = "" Then
                ' When the relation has no compiler, the staff name linked to
                ' Application.PersoonID is used instead.
                sNaamSamensteller = _pmDatabase.GetValue("NaamPersoneel", "tblPersoneelEigen", "PersoonID=" & Application.PersoonID, "")
            End If
            txtNameCompiler.Text = sNaamSamensteller.Trim

            ' For reporting year Y, the current period runs from 1 January to 31 December of Y,
            ' and the previous period covers the same days of Y minus one. AddYears keeps 31
            ' December valid because December always has 31 days.
            Dim dRapportagestart As Date = New Date(iRapportageJaar, 1, 1)
            Dim dRapportageEinde As Date = New Date(iRapportageJaar, 12, 31)
            txtStartDateForFinancialPeriod.SelectedDate = dRapportagestart
            txtEndDateForFinancialPeriod.SelectedDate = dRapportageEinde

            txtStartDateForFinancialPeriodVorigePeriode.SelectedDate = dRapportagestart.AddYears(-1)
            txtEndDateForFinancialPeriodVorigePeriode.SelectedDate = dRapportageEinde.AddYears(-1)
            txtDocumentCreationDate.SelectedDate = Today
            ' The flag read from chkRappSubAVA sets the adoption checkbox; the adoption date
            ' picker was filled separately from txtRappSubDatumVerg.
            chkDocumentAdoptionStatus.IsChecked = bIsVST

            ' The first financial statement type is selected by default.
            cmbFinancialStatementType.SelectedIndex = 0

            ' Only a non-empty business activity creates a row. The row gets a new GUID, the
            ' current-period flag and the ID held in sToelichtingWenvMeervoudigID.
            If sBedrijfsActiviteit <> "" Then
                ' eerste opvullen op rijstart
                Dim virtualRow As DataRow
                virtualRow = virtualPMdtToelichtingWenvMeervoudig.NewRow
                Dim sHuidigGuid As String = Guid.NewGuid().ToString()
                virtualRow("GUID") = sHuidigGuid
                virtualRow("IsVorigePeriode") = False
                virtualRow("ID") = sToelichtingWenvMeervoudigID
                ' vullen met data
                virtualRow("NameOperation") = sBedrijfsActiviteit
                Dim sSaldo As String = HaalSaldoUitTordeLixElement("NetRevenue")
                ' An empty balance is stored as 0, so both amount columns always receive a value.
                If sSaldo = "" Then sSaldo = "0"
                virtualRow("TurnoverOperation") = sSaldo
                sSaldo = HaalSaldoUitTordeLixElement("CostsRawMaterialsConsumables")
                If sSaldo = "" Then sSaldo = "0"
                virtualRow("CostPriceTurnoverOperation") = sSaldo

                virtualPMdtToelichtingWenvMeervoudig.Rows.Add(virtualRow)

            End If
            ' The bank is picked by a code found anywhere in the account text, checked in this
            ' order: ABNA or FTSB gives index 0, INGB gives 1, RABO gives 2. For example, a number
            ' containing RABO selects index 2. A number with none of these codes leaves the combo
            ' as it was.
            Dim sRekeningnummer As String = txtAccountNumberBank.Text
            If Not sRekeningnummer = "" Then
                If sRekeningnummer.Contains("ABNA") Or sRekeningnummer.Contains("FTSB") Then
                    cmbBankName.SelectedIndex = 0
                ElseIf sRekeningnummer.Contains("INGB") Then
                    cmbBankName.SelectedIndex = 1
                ElseIf sRekeningnummer.Contains("RABO") Then
                    cmbBankName.SelectedIndex = 2
                End If
            End If

            ' PMfuncties converts the raw legal form text into a value for the combo's Text.
            cmbLegalForm.Text = PMfuncties.HaalRechtsvormUitStringVoorComboLegalForm(sRechtsvorm)

        End If


    End Sub


End Class
End Namespace
