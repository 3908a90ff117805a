' Fills the general identification part of the credit report window for the current relation from
' imported data. ImportRecordAlgemeen reads the import record through an ODBC reader, writing some
' values straight into controls and keeping others in locals for after the reader is closed. It
' then loads the visiting address and the registered office address, and resolves the contact
' person and the compiler, falling back to the staff table. Next it sets the current and previous
' financial periods from the reporting year and may add an activity row to the virtual notes
' table. Finally it picks the bank name and the legal form through lookups.
Imports System.Data.Odbc

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow
    Inherits System.Windows.Window

    Private Sub ImportRecordAlgemeen()
        ' When pub_iRelatieID is 0 the whole method does nothing, and every control keeps its
        ' current value.
        If pub_iRelatieID <> 0 Then
            Dim iRelatieID As Integer = CInt(pub_iRelatieID)
            Dim PMsql As String = PMfuncties.HaalSqlImportRecordAlgemeen(iRelatieID)
            Dim PMdr As OdbcDataReader = PMdb.GetReader(PMsql)
            ' These locals carry imported values past PMdr.Close. They stay empty or False when
            ' the reader returns no row, which is what triggers the staff and preparer fallbacks
            ' further down.
            Dim sLegalFormFromImport As String = ""
            Dim sBankName As String = ""
            Dim sPreparer As String = ""
            Dim sDepartment As String = ""
            Dim sInitials As String = ""
            Dim sPrefix As String = ""
            Dim sLastName As String = ""
            Dim sActivity As String = ""
            Dim bComplianceStatement As Boolean = False
            Try
                ' Each row overwrites the same controls, so with several rows the last one wins.
                ' With no rows the loop body never runs.
                While PMdr.Read
                    txtBusinessNames.Text = PMdr.Item("BedrijfsNaam").ToString.Trim
                    txtvenjbw2i_LegalEntityName.Text = PMdr.Item("BedrijfsNaam").ToString.Trim

                    Try
                        ' A DBNull or empty column becomes an empty string, and Convert.ToDateTime
                        ' throws on it. The inner Catch then clears the date instead of letting
                        ' the outer Catch stop the import.
                        Dim dRelevantDate = Convert.ToDateTime(PMdr.Item("DatumOpgericht").ToString)
                        txtDateEstablishmentLegalEntity.SelectedDate = dRelevantDate
                    Catch ex As Exception
                        txtDateEstablishmentLegalEntity.SelectedDate = Nothing
                    End Try

                    txtvenjbw2i_ChamberOfCommerceRegistrationNumber.Text = PMdr.Item("Kvknummer").ToString.Trim

                    ' Spaces and dots are stripped, so "12.34 56" becomes "123456". The cleaned
                    ' value is what the bank lookup near the end of the method receives.
                    txtAccountNumberBank.Text = PMdr.Item("Bankrekeningnummer").ToString.Trim.Replace(" ", "").Replace(".", "")
                    sBankName = PMdr.Item("Banknaam").ToString.Trim

                    ' An empty flag counts as False. CBool on a non-boolean string throws. The
                    ' outer Catch then ends the loop and shows a message, and every field after
                    ' that point stays unfilled.
                    If PMdr.Item("KeuzeWinstverdelingVoor").ToString.Trim = "" OrElse Not CBool(PMdr.Item("KeuzeWinstverdelingVoor").ToString) Then
                        cmbBalanceSheetBeforeAfterAppropriationResults.Text = "Na"
                    Else
                        cmbBalanceSheetBeforeAfterAppropriationResults.Text = "Voor"
                    End If

                    sActivity = PMdr.Item("Bedrijfsactiviteit").ToString.Trim

                    ' The same Entiteit, telephone and email columns also fill the organisation
                    ' fields below, so both groups show identical values.
                    txtNameIntermediary.Text = PMdr.Item("Entiteit").ToString.Trim
                    txtDomicileIntermediary.Text = PMdr.Item("EntiteitPlaats").ToString.Trim
                    txtTelephoneNumberIntermediary.Text = PMdr.Item("EntiteitTelefoonNummer").ToString.Trim
                    txtEmailAddressIntermediary.Text = PMdr.Item("EntiteitEmail").ToString.Trim

                    sPreparer = PMdr.Item("Samensteller").ToString.Trim
                    Try
                        Dim dRelevantDate = Convert.ToDateTime(PMdr.Item("DatumRapport").ToString)
                        txtDocumentCreationDate.SelectedDate = dRelevantDate
                    Catch ex As Exception
                        txtDocumentCreationDate.SelectedDate = Nothing
                    End Try

                    sDepartment = PMdr.Item("NaamPersoneel").ToString.Trim
                    sInitials = PMdr.Item("Voorletters").ToString.Trim
                    sPrefix = PMdr.Item("Tussenvoegsels").ToString.Trim
                    sLastName = PMdr.Item("Achternaam").ToString.Trim

                    txtOrganisationName.Text = PMdr.Item("Entiteit").ToString.Trim
                    txtTelephoneNumber.Text = PMdr.Item("EntiteitTelefoonNummer").ToString.Trim
                    txtEmailAddressFull.Text = PMdr.Item("EntiteitEmail").ToString.Trim

                    txtGroupStructureUltimateParentName.Text = PMdr.Item("Groepsnaam").ToString.Trim

                    sLegalFormFromImport = PMdr.Item("Rechtsvorm").ToString.Trim

                    ' AndAlso skips CBool for an empty string, so an empty flag gives False. A
                    ' non-boolean value throws and is handled as the earlier comment describes.
                    bComplianceStatement = PMdr.Item("chkRappSubAVA").ToString.Trim <> "" AndAlso CBool(PMdr.Item("chkRappSubAVA").ToString)
                    Try
                        Dim dRelevantDate = Convert.ToDateTime(PMdr.Item("txtRappSubDatumVerg").ToString)
                        txtDocumentAdoptionDate.SelectedDate = dRelevantDate
                    Catch ex As Exception
                        txtDocumentAdoptionDate.SelectedDate = Nothing
                    End Try

                    ' Unlike the other columns these three are not trimmed.
                    txtSbiBusinessCode.Text = PMdr.Item("SbiCode").ToString
                    txtSquareMeterSalesSurface.Text = PMdr.Item("Verkoopoppervlakte").ToString
                    txtNumberLocations.Text = PMdr.Item("AantalVerkooplocaties").ToString


                End While
            Catch ex As System.Exception
                ' After this message the remaining rows are skipped, but the rest of the method
                ' still runs with whatever was read before the failure.
                PMmisc.msgBoxError("De algemene gegevens van de klant konden niet volledig worden ingelezen." & Environment.NewLine & Environment.NewLine & ex.Message, "", Me)
            End Try

            ' Close sits after the Try block, so it runs both after a normal end of the loop and
            ' after a caught error.
            PMdr.Close()

            Dim sStraat As String = ""
            Dim sHuisnummer As String = ""
            Dim sHuisnummerToevoeging As String = ""
            Dim sPostcode As String = ""
            Dim sPlaats As String = ""
            Dim sRegio As String = ""
            Dim sProvincie As String = ""
            Dim sLand As String = ""
            Dim bPostbusAdres As Boolean = False
            Dim bBuitenlandsAdres As Boolean = False

            ' Address type 1 fills the postal address. The address parts are read from the locals
            ' after the call, so they hold whatever HaalAdres leaves in them. Nothing is written
            ' when the call returns False.
            If PMfuncties.HaalAdres(PMdb, iRelatieID, 1, sStraat, sHuisnummer, sHuisnummerToevoeging, sPostcode, sPlaats, sRegio, sProvincie, sLand, bBuitenlandsAdres, "", bPostbusAdres) Then
                If bBuitenlandsAdres = True Then
                    chkAlgemeenBuitenlandsAdres.IsChecked = True
                    If bPostbusAdres = True Then
                        chkAlgemeenPostbusAdres.IsChecked = True
                        ' For a PO box the box number arrives in sHuisnummer, and the street
                        ' fields stay empty.
                        txtPOBoxNumberAbroad.Text = sHuisnummer
                    Else
                        txtStreetNameAbroad.Text = sStraat
                        txtHouseNumberAbroad.Text = sHuisnummer
                        txtHouseNumberAdditionAbroad.Text = sHuisnummerToevoeging
                        txtDescriptionLocationAbroad.Text = sRegio
                    End If
                    txtPostalCodeAbroad.Text = sPostcode
                    txtPlaceOfResidenceAbroad.Text = sPlaats
                    txtCountryNameAbroad.Text = sLand
                Else
                    If bPostbusAdres = True Then
                        chkAlgemeenPostbusAdres.IsChecked = True
                        txtPOBoxNumberNL.Text = sHuisnummer
                    Else
                        txtStreetNameNL.Text = sStraat
                        txtHouseNumberNL.Text = sHuisnummer
                        txtHouseNumberAdditionNL.Text = sHuisnummerToevoeging
                        txtDescriptionLocationNL.Text = sRegio
                    End If
                    txtPostalCodeNL.Text = sPostcode
                    txtPlaceOfResidenceNL.Text = sPlaats
                    txtNameRegionNL.Text = sProvincie
                    ' Domestic addresses always show "Nederland" here; sLand is ignored in this
                    ' branch.
                    txtCountryNameNL.Text = "Nederland"

                End If
            End If

            'Statutaire zetel
            If PMfuncties.HaalAdres(PMdb, iRelatieID, 4, sStraat, sHuisnummer, sHuisnummerToevoeging, sPostcode, sPlaats, sRegio, sProvincie, sLand, bBuitenlandsAdres, "", bPostbusAdres) Then
                txtPostalCodeLegalEntityRegisteredOffice.Text = sPostcode
                txtLegalEntityRegisteredOffice.Text = sPlaats
            End If

            cmbContactType.SelectedIndex = 0

            ' An empty department from the import replaces all four name parts with the own staff
            ' record of pub_iPersoonID, even if initials or last name were imported.
            If sDepartment = "" Then
                sDepartment = PMdb.GetValue("NaamPersoneel", "tblPersoneelEigen", "PersoonID=" & pub_iPersoonID, "")
                sInitials = PMdb.GetValue("Voorletters", "tblPersoneelEigen", "PersoonID=" & pub_iPersoonID, "")
                sPrefix = PMdb.GetValue("Tussenvoegsels", "tblPersoneelEigen", "PersoonID=" & pub_iPersoonID, "")
                sLastName = PMdb.GetValue("Achternaam", "tblPersoneelEigen", "PersoonID=" & pub_iPersoonID, "")
            End If

            ' Without a last name the department name becomes the family name and the first name
            ' is not set. Otherwise prefix "van" and last name "Dijk" give "van Dijk", and an
            ' empty prefix gives "Dijk" after Trim.
            If sLastName = "" Then
                txtnlcd2_FamilyName.Text = sDepartment
            Else
                txtnlcd2_FirstName.Text = sInitials
                txtnlcd2_FamilyName.Text = (sPrefix & " " & sLastName).Trim
            End If

            If sPreparer = "" Then
                ' With no imported preparer the compiler name is built from the contact controls
                ' just filled, so "J." and "van Dijk" give "J. van Dijk".
                txtNameCompiler.Text = (txtnlcd2_FirstName.Text & " " & txtnlcd2_FamilyName.Text).Trim
            Else
                txtNameCompiler.Text = sPreparer.Trim
            End If

            ' The period is always a whole calendar year: reporting year Y gives 1 January to 31
            ' December of Y. AddYears(-1) shifts both ends to year Y-1, and 31 December stays 31
            ' December.
            Dim dStartdatum As Date = New Date(Me.iRapportageJaar, 1, 1)
            Dim dEinddatum As Date = New Date(Me.iRapportageJaar, 12, 31)

            txtStartDateForFinancialPeriod.SelectedDate = dStartdatum
            txtEndDateForFinancialPeriod.SelectedDate = dEinddatum

            txtStartDateForFinancialPeriodVorigePeriode.SelectedDate = dStartdatum.AddYears(-1)
            txtEndDateForFinancialPeriodVorigePeriode.SelectedDate = dEinddatum.AddYears(-1)

            chkDocumentAdoptionStatus.IsChecked = bComplianceStatement
            cmbFinancialStatementType.SelectedIndex = 0

            cmbLegalSizeCriteriaClassification.SelectedIndex = 0
            ' An activity row is added only when the import supplied an activity name.
            If sActivity <> "" Then
                Dim drNewRowPMdtToelichtingWenvMeervoudig As DataRow = virtualPMdtToelichtingWenvMeervoudig.NewRow
                Dim sGUID As String = Guid.NewGuid.ToString
                drNewRowPMdtToelichtingWenvMeervoudig("GUID") = sGUID
                drNewRowPMdtToelichtingWenvMeervoudig("IsVorigePeriode") = False 'if IsVorigePeriode = FALSE then GUID must be filled
                drNewRowPMdtToelichtingWenvMeervoudig("ID") = sToelichtingWenvMeervoudigID
                drNewRowPMdtToelichtingWenvMeervoudig("NameOperation") = sActivity

                ' An empty balance is stored as "0" so that every cost column holds a value before
                ' the cost price is derived from them.
                Dim sLabelValue As String = Me.HaalSaldoUitTordeLixElement("NetRevenue", False)
                If sLabelValue = "" Then
                    sLabelValue = "0"
                End If
                drNewRowPMdtToelichtingWenvMeervoudig("TurnoverOperation") = sLabelValue

                sLabelValue = Me.HaalSaldoUitTordeLixElement("CostsRawMaterialsConsumables", False)
                If sLabelValue = "" Then
                    sLabelValue = "0"
                End If
                drNewRowPMdtToelichtingWenvMeervoudig("PurchaseCostsOperation") = sLabelValue

                sLabelValue = Me.HaalSaldoUitTordeLixElement("WagesSalariesSocialSecurityCharges", False)
                If sLabelValue = "" Then
                    sLabelValue = "0"
                End If
                drNewRowPMdtToelichtingWenvMeervoudig("WagesSalariesSocialSecurityChargesOperation") = sLabelValue

                sLabelValue = Me.HaalSaldoUitTordeLixElement("OperatingExpensesOther", False)
                If sLabelValue = "" Then
                    sLabelValue = "0"
                End If
                drNewRowPMdtToelichtingWenvMeervoudig("OtherOperatingExpensesOperation") = sLabelValue

                ' The cost price comes from AlgemeneOpTelling, which receives the three cost
                ' values just stored as strings. The remaining arguments are passed empty.
                drNewRowPMdtToelichtingWenvMeervoudig("CostPriceTurnoverOperation") = Me.AlgemeneOpTelling(CStr(drNewRowPMdtToelichtingWenvMeervoudig("PurchaseCostsOperation")), CStr(drNewRowPMdtToelichtingWenvMeervoudig("WagesSalariesSocialSecurityChargesOperation")), CStr(drNewRowPMdtToelichtingWenvMeervoudig("OtherOperatingExpensesOperation")), "", "", "", "", "", "", "", "", "", "", "", "", "", "")

                ' The row joins the virtual table only after every column, including the derived
                ' cost price, has been set.
                virtualPMdtToelichtingWenvMeervoudig.Rows.Add(drNewRowPMdtToelichtingWenvMeervoudig)
            End If

            ' The lookup takes the cleaned account number and the reporting year. When it finds an
            ' index, the combo is selected only long enough to read its SelectedValue and is then
            ' cleared, so the combo ends with no selection. Index -1 falls back to the imported
            ' bank name.
            Dim iIndex As Integer = PMfuncties.HaalIndexVoorComboDestinationBank(txtAccountNumberBank.Text, iRapportageJaar)
            If iIndex <> -1 Then
                cmbDestinationBank.SelectedIndex = iIndex
                txtBankName.Text = CStr(cmbDestinationBank.SelectedValue)
                cmbDestinationBank.SelectedIndex = -1
            Else
                txtBankName.Text = sBankName
            End If

            ' The imported legal form text is mapped to a value for the legal form combo and set
            ' as its Text.
            cmbLegalEntityLegalForm.Text = PMfuncties.HaalRechtsvormUitStringVoorComboLegalForm(sLegalFormFromImport)
        End If
    End Sub
End Class
End Namespace
