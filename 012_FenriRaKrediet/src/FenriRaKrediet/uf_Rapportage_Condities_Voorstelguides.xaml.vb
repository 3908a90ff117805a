' Fills the general section of a credit report window from one relation's stored record and copies
' multi-row explanatory notes from a prior-year table into current-period tables.
' KopieerMeervoudigeRijenVorigJaar walks a list of note IDs, takes the matching current-period
' rows of the source table, merges paired noncurrent/current IDs into one combined ID, and writes
' each row into new rows with fresh GUIDs in the current table, the previous-period table, or
' both. ImportRecordAlgemeen reads the relation's general record through an ODBC reader into text
' boxes, date pickers, check boxes and combo boxes. It then loads the postal and statutory
' addresses and falls back to the current user's name for the compiler. Finally it sets both
' reporting periods, adds an operations note row built from ledger balances, and picks a bank from
' the account number text.
Imports System.Data.Odbc
Imports System.Windows
Imports System.Windows.Threading
Imports System.ComponentModel
Imports System.Data
Imports BRANODEX
Imports BRANODEX.Domain
Imports FenriRaKrediet

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow2
    Inherits Window
    Implements INotifyPropertyChanged


    ''' <summary>
    ''' Either target table may be Nothing, and that table then gets no rows; with both Nothing the
    ''' loops still run but nothing is stored. dtVorig must have ID and IsVorigePeriode columns for
    ''' the Select filter to work, and each matching source row yields at most one new row per
    ''' target table.
    ''' </summary>
    Private Sub KopieerMeervoudigeRijenVorigJaar(sIdArray As String(), dtVorig As DataTable, Optional dtHuidig As DataTable = Nothing, Optional dtHuidigVorigePeriode As DataTable = Nothing)
        ' An empty ID array copies nothing.
        For itmpteller As Integer = 0 To sIdArray.Length - 1 'tblToelichtingWenvMeervoudig
            'Bij uitbreiden array/lijst: denk aan toevoegen van velden aan ImportVorigJaarVoorstelguides!!!! En PMOutApplication.CollectVorigJaarAsync()
            Dim sID As String = sIdArray(itmpteller).ToString

            ' Only source rows flagged as current period (IsVorigePeriode=0) are copied. The
            ' Select result is built once before the loop, so renaming sID below does not change
            ' which rows are visited, and a renamed ID matches none of the branches again.
            For Each dr As DataRow In dtVorig.Select("ID='" & sID & "' AND IsVorigePeriode=0")
                Dim r As DataRow = Nothing
                Dim sGUID As String = ""
                If dtHuidig IsNot Nothing Then
                    ' The rows are only created here and are not attached to their tables until
                    ' the columns are filled; the two targets get separate GUIDs, so the two
                    ' copies never share one.
                    r = dtHuidig.NewRow
                    sGUID = Guid.NewGuid().ToString()
                End If

                Dim rVorige As DataRow = Nothing
                Dim sGUIDVorige As String = ""
                If dtHuidigVorigePeriode IsNot Nothing Then
                    rVorige = dtHuidigVorigePeriode.NewRow
                    sGUIDVorige = Guid.NewGuid().ToString()
                End If

                'wijzig de ID  T.b.v. huidig en vorige ID's. ID's bestaan uit "ToelichtingOp..."
                If sID = "ReceivablesShareholdersParticipatingInterestsNoncurrentSpecification" Or sID = "ReceivablesShareholdersParticipatingInterestsCurrentSpecification" Then
                    sID = "ReceivablesShareholdersParticipatingInterestsSpecification"
                ElseIf sID = "ReceivablesGroupCompaniesNoncurrentSpecification" Or sID = "ReceivablesGroupCompaniesCurrentSpecification" Then
                    sID = "ReceivablesGroupCompaniesSpecification"
                ElseIf sID = "ReceivablesOtherRelatedPartiesNoncurrentSpecification" Or sID = "ReceivablesOtherRelatedPartiesCurrentSpecification" Then
                    sID = "ReceivablesOtherRelatedPartiesSpecification"
                ElseIf sID = "FinancialFixedAssetsOtherNoncurrentSpecification" Or sID = "ReceivablesOtherCurrentSpecification" Then
                    sID = "ReceivablesOtherSpecification"
                ElseIf sID = "SubordinatedLoansNoncurrentSpecification" Or sID = "SubordinatedLoansCurrentSpecification" Then
                    sID = "SubordinatedLoansSpecification"
                ElseIf sID = "BankOverdraftsNoncurrentSpecification" Or sID = "BankOverdraftsCurrentSpecification" Then
                    sID = "BankOverdraftsSpecification"
                ElseIf sID = "PayablesShareholdersParticipatingInterestsNoncurrentSpecification" Or sID = "PayablesShareholdersParticipatingInterestsCurrentSpecification" Then
                    sID = "PayablesShareholdersParticipatingInterestsSpecification"
                ElseIf sID = "PayablesGroupCompaniesNoncurrentSpecification" Or sID = "PayablesGroupCompaniesCurrentSpecification" Then
                    sID = "PayablesGroupCompaniesSpecification"
                ElseIf sID = "PayablesOtherPartiesNoncurrentSpecification" Or sID = "PayablesOtherRelatedPartiesCurrentSpecification" Then
                    sID = "PayablesOtherPartiesSpecification"
                ElseIf sID = "PayablesOtherNoncurrentSpecification" Or sID = "PayablesOtherCurrentSpecification" Then
                    sID = "PayablesOtherSpecification"
                End If

                ' The same source row becomes a current-period row (flag False) in one table and a
                ' previous-period row (flag True) in the other, each under the merged ID.
                If dtHuidig IsNot Nothing Then
                    r("ID") = sID
                    r("GUID") = sGUID
                    r("IsVorigePeriode") = False
                End If

                If dtHuidigVorigePeriode IsNot Nothing Then
                    rVorige("ID") = sID
                    rVorige("GUID") = sGUIDVorige
                    rVorige("IsVorigePeriode") = True
                End If

                ' Columns are read by position from the source and written by name to the targets.
                ' The key columns are skipped so the new ID, GUID and flag stay, and a column a
                ' target lacks is passed over silently, so the target tables may have fewer
                ' columns than the source.
                For iKolom As Integer = 0 To dtVorig.Columns.Count - 1
                    Dim sReceivablekolom As String = dtVorig.Columns.Item(iKolom).ColumnName
                    If sReceivablekolom = "ID" Or sReceivablekolom = "GUID" Or sReceivablekolom = "IsVorigePeriode" Then
                        ' NOOP
                    Else
                        If sReceivablekolom = "" And sID = "" Then
                            sReceivablekolom = ""
                        End If

                        Dim oKolomData As Object = dr.Item(iKolom) 'copieer kolom-inhoud

                        If dtHuidig IsNot Nothing AndAlso dtHuidig.Columns.Contains(sReceivablekolom) Then r.Item(sReceivablekolom) = oKolomData 'Zeg waar het in moet
                        If dtHuidigVorigePeriode IsNot Nothing AndAlso dtHuidigVorigePeriode.Columns.Contains(sReceivablekolom) Then rVorige.Item(sReceivablekolom) = oKolomData 'Zeg waar het in moet
                    End If
                Next

                ' A row made with NewRow only belongs to the table once it is added, so without
                ' these calls the copies would be lost.
                If dtHuidig IsNot Nothing Then
                    dtHuidig.Rows.Add(r)
                End If

                If dtHuidigVorigePeriode IsNot Nothing Then
                    dtHuidigVorigePeriode.Rows.Add(rVorige)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Does nothing when pub_iRelatieID is 0. Otherwise it overwrites the controls with the
    ''' relation's stored values and adds an operations note row to
    ''' virtualPMdtToelichtingWenvMeervoudig.
    ''' </summary>
    Private Sub ImportRecordAlgemeen() 'slaat naar Records (input-velden) toe

        If pub_iRelatieID <> 0 Then ' bij default AdresID

            Dim iRelatieNummer As Integer = CInt(pub_iRelatieID)

            Dim psSQL_haalAlgemeen As String = PMfuncties.HaalSqlImportRecordAlgemeen(iRelatieNummer)
            ' Every row the reader returns is applied in turn, so a later row overwrites an
            ' earlier one. With no rows the controls stay as they were and the locals keep their
            ' defaults.
            Dim sdr_Algemeen As OdbcDataReader = _database.GetReader(psSQL_haalAlgemeen)
            '------------------------------------------------------
            Dim sRechtsvorm As String = ""
            Dim sSamensteller As String = ""
            Dim sBedrijfsactiviteiten As String = ""
            Dim bchkDocumentAdoptionStatus As Boolean = False
            '------------------------------------------------------
            Try
                Do While sdr_Algemeen.Read()

                    txtNameBusiness.Text = sdr_Algemeen("BedrijfsNaam").ToString().Trim()
                    ' The business name and the statutory name are both filled from the same
                    ' BedrijfsNaam column.
                    txtStatutoryNameEntity.Text = sdr_Algemeen("BedrijfsNaam").ToString().Trim()

                    Try
                        ' A null column gives an empty string, and Convert.ToDateTime throws on
                        ' that or on any unreadable text; the catch then clears the picker instead
                        ' of aborting the read.
                        Dim datDateEstablishmentEntity As DateTime = Convert.ToDateTime(sdr_Algemeen("DatumOpgericht").ToString())
                        txtDateEstablishmentEntity.SelectedDate = datDateEstablishmentEntity
                    Catch ex As Exception
                        txtDateEstablishmentEntity.SelectedDate = Nothing
                    End Try

                    txtbankcd_RegistrationChamberOfCommerce.Text = sdr_Algemeen("Kvknummer").ToString().Trim()
                    txtEmailAddressFull.Text = sdr_Algemeen("Email").ToString().Trim()
                    txtAccountNumberBank.Text = sdr_Algemeen("Bankrekeningnummer").ToString().Trim()

                    ' CBool on the text accepts True/False and numeric strings. An empty value
                    ' counts as False.
                    Dim sKeuzeWinstverdelingVoor As String = sdr_Algemeen("KeuzeWinstverdelingVoor").ToString().Trim()
                    ' OrElse keeps CBool from running on an empty value. "1" or "True" selects
                    ' Voor and "0" selects Na, but non-boolean text makes CBool throw, which ends
                    ' the whole read at the outer catch.
                    If sKeuzeWinstverdelingVoor = "" OrElse Not CBool(sKeuzeWinstverdelingVoor) Then
                        cmbBalanceSheetBeforeAfterAppropriationResults.Text = "Na"
                    Else
                        cmbBalanceSheetBeforeAfterAppropriationResults.Text = "Voor"
                    End If

                    ' Kept for later: a non-empty business activity triggers the operations note
                    ' row further down.
                    sBedrijfsactiviteiten = sdr_Algemeen("Bedrijfsactiviteit").ToString().Trim()

                    txtNameIntermediary.Text = sdr_Algemeen("Entiteit").ToString().Trim()
                    txtDomicileIntermediary.Text = sdr_Algemeen("EntiteitPlaats").ToString().Trim()
                    txtTelephoneNumberIntermediary.Text = sdr_Algemeen("EntiteitTelefoonNummer").ToString().Trim()
                    txtEmailAddressIntermediary.Text = sdr_Algemeen("EntiteitEmail").ToString().Trim()

                    sSamensteller = sdr_Algemeen("Samensteller").ToString().Trim()

                    txtGroupStructureUltimateParentName.Text = sdr_Algemeen("Groepsnaam").ToString().Trim()

                    sRechtsvorm = sdr_Algemeen("Rechtsvorm").ToString().Trim()

                    ' Same CBool rule as above: an empty value counts as False.
                    Dim sRappSubAVA As String = sdr_Algemeen("chkRappSubAVA").ToString().Trim()
                    ' Held in a local and applied to the check box only after the address lookups.
                    bchkDocumentAdoptionStatus = sRappSubAVA <> "" AndAlso CBool(sRappSubAVA)

                    Try
                        Dim dDocumentAdoptionDate As DateTime = Convert.ToDateTime(sdr_Algemeen("txtRappSubDatumVerg").ToString())
                        txtDocumentAdoptionDate.SelectedDate = dDocumentAdoptionDate
                    Catch ex As Exception
                        txtDocumentAdoptionDate.SelectedDate = Nothing
                    End Try

                    txtSbiBusinessCode.Text = sdr_Algemeen("SbiCode").ToString()

                    txtSquareMeterSalesSurface.Text = sdr_Algemeen("Verkoopoppervlakte").ToString()
                    txtNumberLocations.Text = sdr_Algemeen("AantalVerkooplocaties").ToString()
                Loop
            Catch ex As Exception

            End Try
            ' Closed after the loop in every case the Try handles, so the connection's reader does
            ' not stay open during the address lookups.
            sdr_Algemeen.Close()

#Region "Adres"
            Dim sAdres As String = ""
            Dim sHuisnummer As String = ""
            Dim sHuisnummerToevoeging As String = ""
            Dim sPostcode As String = ""
            Dim sPlaats As String = ""
            Dim sLocatieOmschrijving As String = ""
            Dim sLandWoondeel As String = ""
            Dim sLandNaam As String = ""
            Dim bAdresIsPostbus As Boolean = False
            Dim bAdresIsBuitenland As Boolean = False
            ' Address type 1 is loaded into the locals declared above, and the controls are filled
            ' only when HaalAdres returns True.
            If PMfuncties.HaalAdres(_database,
                                     iRelatieNummer,
                                     1,
                                     sAdres,
                                     sHuisnummer,
                                     sHuisnummerToevoeging,
                                     sPostcode,
                                     sPlaats,
                                     sLocatieOmschrijving,
                                     sLandWoondeel,
                                     sLandNaam,
                                     bAdresIsBuitenland,
                                     "",
                                     bAdresIsPostbus
                                    ) Then
                ' A foreign address goes to the Abroad fields and a domestic one to the NL fields.
                ' For a PO box the house number value holds the box number, and street details are
                ' left untouched.
                If bAdresIsBuitenland Then
                    chkAlgemeenBuitenlandsAdres.IsChecked = True

                    If bAdresIsPostbus Then
                        chkAlgemeenPostbusAdres.IsChecked = True

                        txtPOBoxNumberAbroad.Text = sHuisnummer
                    Else
                        txtStreetNameAbroad.Text = sAdres
                        txtHouseNumberAbroad.Text = sHuisnummer
                        txtHouseNumberAdditionAbroad.Text = sHuisnummerToevoeging
                        txtDescriptionLocationAbroad.Text = sLocatieOmschrijving
                    End If

                    txtPostalCodeAbroad.Text = sPostcode 'clsUtils herstelt spaties al
                    txtPlaceOfResidenceAbroad.Text = sPlaats
                    txtCountryName_Abroad.Text = sLandNaam
                Else
                    If bAdresIsPostbus Then
                        chkAlgemeenPostbusAdres.IsChecked = True

                        txtPOBoxNumberNL.Text = sHuisnummer
                    Else
                        txtStreetNameNL.Text = sAdres
                        txtHouseNumberNL.Text = sHuisnummer
                        txtHouseNumberAdditionNL.Text = sHuisnummerToevoeging
                        txtDescriptionLocationNL.Text = sLocatieOmschrijving
                    End If

                    txtPostalCodeNL.Text = sPostcode
                    txtPlaceOfResidenceNL.Text = sPlaats
                    txtNameRegionNL.Text = sLandWoondeel
                    ' A domestic address always shows Nederland as its country, whatever sLandNaam
                    ' holds; the region comes from sLandWoondeel instead.
                    txtCountryName_NL.Text = "Nederland"
                End If
            End If
#End Region

#Region "ID=4  statutaire adres"
            'statutaire zetel
            If PMfuncties.HaalAdres(_database, iRelatieNummer, 4, sAdres, sHuisnummer, sHuisnummerToevoeging, sPostcode, sPlaats, sLocatieOmschrijving, sLandWoondeel, sLandNaam, bAdresIsBuitenland, "", bAdresIsPostbus) Then
                txtPostalCodeStatutoryPlaceOfResidence.Text = sPostcode
                txtStatutoryPlaceOfResidence.Text = sPlaats
            End If
#End Region

            ' With no compiler on the record, the name is looked up in tblPersoneelEigen for the
            ' logged-in PersoonID, with an empty string as the default.
            If sSamensteller = "" Then
                sSamensteller = CStr(_database.GetValue("NaamPersoneel", "tblPersoneelEigen", "PersoonID=" & CStr(Application.PersoonID), ""))
            End If
            txtNameCompiler.Text = sSamensteller.Trim()

            ' Both periods are whole calendar years: reporting year Y gives 1 January to 31
            ' December of Y, and the previous period is the same span in Y-1.
            Dim dStart As DateTime = New DateTime(iRapportageJaar, 1, 1)
            Dim dEind As DateTime = New DateTime(iRapportageJaar, 12, 31)
            txtStartDateForFinancialPeriod.SelectedDate = dStart
            txtEndDateForFinancialPeriod.SelectedDate = dEind
            txtStartDateForFinancialPeriodVorigePeriode.SelectedDate = dStart.AddYears(-1)
            txtEndDateForFinancialPeriodVorigePeriode.SelectedDate = dEind.AddYears(-1)

            chkDocumentAdoptionStatus.IsChecked = bchkDocumentAdoptionStatus

            ' The first financial statement type is always preselected, whatever was stored
            ' before.
            cmbFinancialStatementType.SelectedIndex = 0

            'Bedrijfsactiviteit
            If sBedrijfsactiviteiten <> "" Then
                ' The operations note row is added only when a business activity was read, under
                ' the ID in sToelichtingWenvMeervoudigID.
                Dim drToe As DataRow = virtualPMdtToelichtingWenvMeervoudig.NewRow()
                Dim sGUID As String = Guid.NewGuid.ToString
                drToe("GUID") = sGUID
                drToe("IsVorigePeriode") = False
                drToe("ID") = sToelichtingWenvMeervoudigID
                drToe("NameOperation") = sBedrijfsactiviteiten
                Dim sSaldo As String = HaalSaldoUitTordeLixElement("NetRevenue")
                ' A missing balance is stored as "0", so every amount column holds a value before
                ' the cost price is worked out.
                If sSaldo = "" Then sSaldo = "0"
                drToe("TurnoverOperation") = sSaldo


                sSaldo = HaalSaldoUitTordeLixElement("CostsRawMaterialsConsumables")
                If sSaldo = "" Then sSaldo = "0"
                drToe("PurchaseCostsOperation") = sSaldo


                sSaldo = HaalSaldoUitTordeLixElement("EmployeeBenefitsExpenses")
                If sSaldo = "" Then sSaldo = "0"
                drToe("EmployeeBenefitsExpensesOperation") = sSaldo

                sSaldo = HaalSaldoUitTordeLixElement("OperatingExpensesOther")
                If sSaldo = "" Then sSaldo = "0"

                drToe("OtherOperatingExpensesOperation") = sSaldo

                ' The cost price is built by AlgemeneOpTelling from the purchase, employee benefit
                ' and other operating cost values just stored, with all remaining argument slots
                ' left empty.
                drToe("CostPriceTurnoverOperation") = AlgemeneOpTelling(CStr(drToe("PurchaseCostsOperation")),
                                                                         CStr(drToe("EmployeeBenefitsExpensesOperation")),
                                                                         CStr(drToe("OtherOperatingExpensesOperation")),
                                                                         "", "", "", "", "", "", "", "", "", "", "", "", "", "")

                virtualPMdtToelichtingWenvMeervoudig.Rows.Add(drToe)
            End If

            'ABN Amro (21, 23,33,36,76)|Stadsbank(62,64)      28 t/m 32
            'ING bank(39)
            'Rabobank(50)

            'NAVF254

            Dim sBankrekening As String = txtAccountNumberBank.Text
            ' The bank is found from text codes inside the account number; for an account
            ' containing "INGB" index 1 is selected. The checks run in order, so ABNA or FTSB wins
            ' over later codes. Contains is case-sensitive, so lowercase codes or text with no
            ' known code leave the combo as it was.
            Select Case sBankrekening
                Case "" 'Leeg of niet ingevuld
                    'bankcombo leeghouden

                Case Else
                    If sBankrekening.Contains("ABNA") Or sBankrekening.Contains("FTSB") Then
                        'combobox selecteren
                        cmbBankName.SelectedIndex = 0
                    ElseIf sBankrekening.Contains("INGB") Then
                        cmbBankName.SelectedIndex = 1
                    ElseIf sBankrekening.Contains("RABO") Then
                        cmbBankName.SelectedIndex = 2
                    End If
            End Select

            ' The legal form text comes from the stored Rechtsvorm value, which may be empty if
            ' the record was not read.
            cmbLegalForm.Text = PMfuncties.HaalRechtsvormUitStringVoorComboLegalForm(sRechtsvorm)
        End If
    End Sub


End Class
End Namespace
