' Fills the report window's general-information fields for the current relation and reporting
' year. It reads one query result row by row into text boxes, date pickers and combo boxes, and
' keeps some values in locals for later steps. It then loads two addresses, falls back to the
' own-staff table for the preparer's name, and sets the current and previous financial periods. If
' a business activity was found, it adds one current-period row to
' virtualPMdtToelichtingWenvMeervoudig, with amounts taken from HaalSaldoUitTordeLixElement.
' Finally it resolves the bank name and legal form through PMfuncties lookups.
Imports System.ComponentModel
Imports BRANODEX.Domain
Imports BRANODEX.Services

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow
    Inherits System.Windows.Window
    Implements INotifyPropertyChanged

#Region "Window Procedures"

    ''' <summary>
    ''' Takes everything from the relation in pub_iRelatieID and the year in iRapportageJaar. With a
    ''' relation ID of 0 it returns at once and changes no control.
    ''' </summary>
    Private Sub ImportRecordAlgemeen()
        If pub_iRelatieID = 0 Then Exit Sub

        Dim iRelatieID As Integer = CInt(pub_iRelatieID)
        Dim stringSQL As String = PMfuncties.HaalSqlImportRecordAlgemeen(iRelatieID)
        ' The reader is opened outside the Try, so an error raised while getting it is not caught
        ' here.
        Dim dataReader As Odbc.OdbcDataReader = PMdb.GetReader(stringSQL)

        Dim sRechtsvorm As String = ""
        Dim sSamensteller As String = ""
        Dim sBankNaam As String = ""
        Dim sNaamNLCD2 As String = ""
        Dim sVoorlettersNLCD2 As String = ""
        Dim sTussenvoegselsNLCD2 As String = ""
        Dim sAchternaamNLCD2 As String = ""
        Dim sNaamBedrijfsactiviteit As String = ""
        Dim bDocumentVastgesteld As Boolean = False

        Try
            ' Each row overwrites the same controls and locals, so when the query returns more
            ' than one row the last row's values win.
            Do While dataReader.Read()
                txtBusinessNames.Text = dataReader("BedrijfsNaam").ToString.Trim
                txtvenjbw2i_LegalEntityName.Text = dataReader("BedrijfsNaam").ToString.Trim
                Try
                    ' A null column gives an empty string, which Convert.ToDateTime rejects. The
                    ' Catch then clears the picker rather than letting the outer handler end the
                    ' row.
                    Dim dOpgericht As DateTime = Convert.ToDateTime(dataReader("DatumOpgericht").ToString())
                    txtDateEstablishmentLegalEntity.SelectedDate = dOpgericht
                Catch ex As Exception
                    txtDateEstablishmentLegalEntity.SelectedDate = Nothing
                End Try
                txtvenjbw2i_ChamberOfCommerceRegistrationNumber.Text = dataReader("Kvknummer").ToString().Trim()
                ' Spaces and dots are removed so the bank lookup further down sees one compact
                ' string, e.g. "12 34.56" becomes "123456".
                txtAccountNumberBank.Text = dataReader("Bankrekeningnummer").ToString().Trim().Replace(" ", "").Replace(".", "")
                sBankNaam = dataReader("Banknaam").ToString.Trim
                ' CBool on the text accepts "True"/"False" and numeric text such as "0" or "1". An
                ' empty value counts as False; any other value throws, and the outer handler then
                ' skips every field after this one for that row.
                If Not (dataReader("KeuzeWinstverdelingVoor").ToString <> "" AndAlso CBool(dataReader("KeuzeWinstverdelingVoor").ToString)) Then
                    ' "Na" is the default: an empty or false flag both land here, and only a true
                    ' flag gives "Voor".
                    cmbBalanceSheetBeforeAfterAppropriationResults.Text = "Na"
                Else
                    cmbBalanceSheetBeforeAfterAppropriationResults.Text = "Voor"
                End If
                sNaamBedrijfsactiviteit = dataReader("Bedrijfsactiviteit").ToString.Trim
                ' The same Entiteit, phone and e-mail columns are written both to the intermediary
                ' fields here and to the organisation fields below.
                txtNameIntermediary.Text = dataReader("Entiteit").ToString.Trim
                txtDomicileIntermediary.Text = dataReader("EntiteitPlaats").ToString().Trim()
                txtTelephoneNumberIntermediary.Text = dataReader("EntiteitTelefoonNummer").ToString().Trim()
                txtEmailAddressIntermediary.Text = dataReader("EntiteitEmail").ToString().Trim()
                sSamensteller = dataReader("Samensteller").ToString.Trim
                Try
                    Dim dDatumRapport As DateTime = Convert.ToDateTime(dataReader("DatumRapport").ToString())
                    txtDocumentCreationDate.SelectedDate = dDatumRapport
                Catch ex As Exception
                    txtDocumentCreationDate.SelectedDate = Nothing
                End Try
                sNaamNLCD2 = dataReader("NaamPersoneel").ToString.Trim
                sVoorlettersNLCD2 = dataReader("Voorletters").ToString.Trim
                sTussenvoegselsNLCD2 = dataReader("Tussenvoegsels").ToString.Trim
                sAchternaamNLCD2 = dataReader("Achternaam").ToString.Trim
                txtOrganisationName.Text = dataReader("Entiteit").ToString().Trim()
                txtTelephoneNumber.Text = dataReader("EntiteitTelefoonNummer").ToString().Trim()
                txtEmailAddressFull.Text = dataReader("EntiteitEmail").ToString.Trim()
                txtGroupStructureUltimateParentName.Text = dataReader("Groepsnaam").ToString().Trim()
                sRechtsvorm = dataReader("Rechtsvorm").ToString.Trim()
                ' Uses the same empty-means-False rule as the appropriation flag. Text CBool
                ' rejects throws and skips the remaining fields of the row.
                bDocumentVastgesteld = dataReader("chkRappSubAVA").ToString <> "" AndAlso CBool(dataReader("chkRappSubAVA").ToString)
                Try
                    Dim dDatumVerg As DateTime = Convert.ToDateTime(dataReader("txtRappSubDatumVerg").ToString())
                    txtDocumentAdoptionDate.SelectedDate = dDatumVerg
                Catch ex As Exception
                    txtDocumentAdoptionDate.SelectedDate = Nothing
                End Try
                ' Unlike the other fields, these three are copied without Trim.
                txtSbiBusinessCode.Text = dataReader("SbiCode").ToString
                txtSquareMeterSalesSurface.Text = dataReader("Verkoopoppervlakte").ToString
                txtNumberLocations.Text = dataReader("AantalVerkooplocaties").ToString
            Loop
        Catch ex As Exception
        End Try
        dataReader.Close()

        Dim stringNaamLocatie As String = ""
        Dim stringHuisnummer As String = ""
        Dim stringHuisnummerToevoeging As String = ""
        Dim stringPostcode As String = ""
        Dim stringWoonplaats As String = ""
        Dim stringLocatieOmschrijving As String = ""
        Dim stringProvincie As String = ""
        Dim stringNaamLand_2letterISO3166_1 As String = ""

        Dim bPostBusAdres As Boolean = False
        Dim bBuitenlandsAdres As Boolean = False

        ' Address type 1 is split over the foreign or the Dutch field set according to the foreign
        ' flag, and within each set the P.O.-box flag decides between the box number and the
        ' street fields. The house number value serves as the box number.
        If PMfuncties.HaalAdres(PMdb, iRelatieID, 1, stringNaamLocatie, stringHuisnummer, stringHuisnummerToevoeging, stringPostcode, stringWoonplaats, stringLocatieOmschrijving, stringProvincie, stringNaamLand_2letterISO3166_1, bBuitenlandsAdres, "", bPostBusAdres) Then
            If bBuitenlandsAdres Then
                chkAlgemeenBuitenlandsAdres.IsChecked = True
                If bPostBusAdres Then
                    chkAlgemeenPostbusAdres.IsChecked = True
                    txtPOBoxNumberAbroad.Text = stringHuisnummer
                Else
                    txtStreetNameAbroad.Text = stringNaamLocatie
                    txtHouseNumberAbroad.Text = stringHuisnummer
                    txtHouseNumberAdditionAbroad.Text = stringHuisnummerToevoeging
                    txtDescriptionLocationAbroad.Text = stringLocatieOmschrijving
                End If
                txtPostalCodeAbroad.Text = stringPostcode
                txtPlaceOfResidenceAbroad.Text = stringWoonplaats
                txtCountryNameAbroad.Text = stringNaamLand_2letterISO3166_1
            Else
                If bPostBusAdres Then
                    chkAlgemeenPostbusAdres.IsChecked = True
                    txtPOBoxNumberNL.Text = stringHuisnummer
                Else
                    txtStreetNameNL.Text = stringNaamLocatie
                    txtHouseNumberNL.Text = stringHuisnummer
                    txtHouseNumberAdditionNL.Text = stringHuisnummerToevoeging
                    txtDescriptionLocationNL.Text = stringLocatieOmschrijving
                End If
                txtPostalCodeNL.Text = stringPostcode
                txtPlaceOfResidenceNL.Text = stringWoonplaats
                txtNameRegionNL.Text = stringProvincie
                ' For a Dutch address the country field is fixed text and does not use the country
                ' value from HaalAdres.
                txtCountryNameNL.Text = "Nederland"
            End If
        End If
        ' The same variables are reused for address type 4, and only its postcode and place are
        ' shown, as the registered office.
        If PMfuncties.HaalAdres(PMdb, iRelatieID, 4, stringNaamLocatie, stringHuisnummer, stringHuisnummerToevoeging, stringPostcode, stringWoonplaats, stringLocatieOmschrijving, stringProvincie, stringNaamLand_2letterISO3166_1, bBuitenlandsAdres, "", bPostBusAdres) Then
            txtPostalCodeLegalEntityRegisteredOffice.Text = stringPostcode
            txtLegalEntityRegisteredOffice.Text = stringWoonplaats
        End If

        cmbContactType.SelectedIndex = 0

        ' When the record has no staff name, all four name parts are read from tblPersoneelEigen
        ' for pub_iPersoonID, with "" as the default.
        If sNaamNLCD2 = "" Then
            sNaamNLCD2 = CStr(PMdb.GetValue("NaamPersoneel", "tblPersoneelEigen", "PersoonID=" & pub_iPersoonID, ""))
            sVoorlettersNLCD2 = CStr(PMdb.GetValue("Voorletters", "tblPersoneelEigen", "PersoonID=" & pub_iPersoonID, ""))
            sTussenvoegselsNLCD2 = CStr(PMdb.GetValue("Tussenvoegsels", "tblPersoneelEigen", "PersoonID=" & pub_iPersoonID, ""))
            sAchternaamNLCD2 = CStr(PMdb.GetValue("Achternaam", "tblPersoneelEigen", "PersoonID=" & pub_iPersoonID, ""))
        End If
        ' Without a surname the whole name goes to the family-name box and the first-name box is
        ' left as it was. Otherwise, e.g. "van" and "Dijk", the result is "van Dijk", and an empty
        ' infix trims to "Dijk".
        If sAchternaamNLCD2 = "" Then
            txtnlcd2_FamilyName.Text = sNaamNLCD2
        Else
            txtnlcd2_FirstName.Text = sVoorlettersNLCD2
            txtnlcd2_FamilyName.Text = (sTussenvoegselsNLCD2 + " " + sAchternaamNLCD2).Trim
        End If
        ' With no explicit compiler, the name is built from the two name boxes as they now read,
        ' which may include a first name left from earlier.
        If sSamensteller = "" Then
            txtNameCompiler.Text = (txtnlcd2_FirstName.Text + " " + txtnlcd2_FamilyName.Text).Trim
        Else
            txtNameCompiler.Text = sSamensteller.Trim
        End If

        ' A reporting year Y gives 1 January to 31 December of Y, and the previous-period pickers
        ' get the same span in Y-1.
        Dim dStartDatumBouwsom As DateTime = New DateTime(iRapportageJaar, 1, 1)
        Dim dEndDatumBouwsom As DateTime = New DateTime(iRapportageJaar, 12, 31)

        txtStartDateForFinancialPeriod.SelectedDate = dStartDatumBouwsom
        txtEndDateForFinancialPeriod.SelectedDate = dEndDatumBouwsom
        txtStartDateForFinancialPeriodVorigePeriode.SelectedDate = dStartDatumBouwsom.AddYears(-1)
        txtEndDateForFinancialPeriodVorigePeriode.SelectedDate = dEndDatumBouwsom.AddYears(-1)
        chkDocumentAdoptionStatus.IsChecked = bDocumentVastgesteld
        cmbFinancialStatementType.SelectedIndex = 0
        cmbLegalSizeCriteriaClassification.SelectedIndex = 0

        ' Only a non-empty business activity creates a row. It gets a new GUID on each call, the
        ' current-period flag False for IsVorigePeriode, and the shared ID in
        ' sToelichtingWenvMeervoudigID.
        If sNaamBedrijfsactiviteit <> "" Then
            Dim row As DataRow = virtualPMdtToelichtingWenvMeervoudig.NewRow()

            Dim sGUID As String = Guid.NewGuid.ToString
            row("GUID") = sGUID
            row("IsVorigePeriode") = False
            row("ID") = sToelichtingWenvMeervoudigID

            row("NameOperation") = sNaamBedrijfsactiviteit
            Dim sSaldo As String = HaalSaldoUitTordeLixElement("NetRevenue", False)
            ' A missing balance becomes "0" so every amount column holds numeric text for the
            ' calculation below.
            If sSaldo = "" Then sSaldo = "0"
            row("TurnoverOperation") = sSaldo

            sSaldo = HaalSaldoUitTordeLixElement("CostsRawMaterialsConsumables", False)
            If sSaldo = "" Then sSaldo = "0"
            row("PurchaseCostsOperation") = sSaldo

            sSaldo = HaalSaldoUitTordeLixElement("WagesSalariesSocialSecurityCharges", False)
            If sSaldo = "" Then sSaldo = "0"
            row("WagesSalariesSocialSecurityChargesOperation") = sSaldo

            sSaldo = HaalSaldoUitTordeLixElement("OperatingExpensesOther", False)
            If sSaldo = "" Then sSaldo = "0"
            row("OtherOperatingExpensesOperation") = sSaldo

            ' The three cost amounts just stored are passed to AlgemeneOpTelling, with its other
            ' slots left empty, and the result is stored as the cost price of the operation.
            row("CostPriceTurnoverOperation") = AlgemeneOpTelling(CStr(row("PurchaseCostsOperation")), CStr(row("WagesSalariesSocialSecurityChargesOperation")), CStr(row("OtherOperatingExpensesOperation")), "", "", "", "", "", "", "", "", "", "", "", "", "", "")
            virtualPMdtToelichtingWenvMeervoudig.Rows.Add(row)
        End If
        ' The lookup uses the cleaned account number and the reporting year. -1 means no match,
        ' and then the bank name read from the record is used.
        Dim iIndex As Integer = PMfuncties.HaalIndexVoorComboDestinationBank(txtAccountNumberBank.Text, iRapportageJaar)
        If iIndex <> -1 Then
            ' The combo is selected only briefly, to read its SelectedValue as the bank name, and
            ' is then cleared so no bank shows as chosen.
            cmbDestinationBank.SelectedIndex = iIndex
            txtBankName.Text = CStr(cmbDestinationBank.SelectedValue)
            cmbDestinationBank.SelectedIndex = -1
        Else
            txtBankName.Text = sBankNaam
        End If

        ' The stored legal-form text is passed through
        ' PMfuncties.HaalRechtsvormUitStringVoorComboLegalForm, and the combo text is set to what
        ' that function returns.
        cmbLegalEntityLegalForm.Text = PMfuncties.HaalRechtsvormUitStringVoorComboLegalForm(sRechtsvorm)

    End Sub

#End Region

End Class
End Namespace
