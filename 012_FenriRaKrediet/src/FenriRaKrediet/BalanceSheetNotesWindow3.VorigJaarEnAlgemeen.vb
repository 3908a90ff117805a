' Fills the current-year data of the balance sheet notes window from earlier data. One routine
' copies the rows of chosen multi-row note tables from a previous-year table into current-year
' tables. On the way it renames element IDs and columns whose names differ in the current tables,
' and it converts some date columns when the reporting year is 2012. The other routine reads the
' general record of the relation through an ODBC reader and then two address lookups, and writes
' the results into the window's controls. It also derives the financial periods from
' iRapportageJaar and adds one operation row to virtualPMdtToelichtingWenvMeervoudig, so
' iRapportageJaar must be set before either routine runs.
Imports System.Data
Imports System.Data.Odbc
Imports System.Windows
Imports System.Windows.Controls

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow3
    Inherits System.Windows.Window

    ''' <summary>
    ''' Each source row whose ID is in sIdArray becomes one new row in each target table that is
    ''' passed, with a fresh GUID per row. The two copies get the same values and differ only in
    ''' IsVorigePeriode (False in dtHuidig, True in dtHuidigVorigePeriode). If both targets are
    ''' Nothing, the loops still run but nothing is added.
    ''' </summary>
    Private Sub KopieerMeervoudigeRijenVorigJaar(ByVal sIdArray As String(), ByVal dtVorig As DataTable, Optional ByVal dtHuidig As DataTable = Nothing, Optional ByVal dtHuidigVorigePeriode As DataTable = Nothing)
        'Is voor een aantal elementen uit vorig jaar : kopieert de hele subtabel naar huidig jaar. Van alle tabellen moeten zowel de huidige als de vorige periode gekopieerd worden
        For y As Integer = 0 To sIdArray.Length - 1
            Dim iElID As String = sIdArray(y).ToString
            ' An ID with no matching rows in dtVorig adds nothing, and the filter uses the ID as
            ' given, before the renaming below.
            For Each vRow As DataRow In dtVorig.Select("ID='" & iElID & "'")
                Dim hRow As DataRow = Nothing
                Dim sHGUID As String = ""
                If dtHuidig IsNot Nothing Then
                    hRow = dtHuidig.NewRow
                    sHGUID = System.Guid.NewGuid.ToString
                End If

                Dim hRowVorigePeriode As DataRow = Nothing
                Dim sHGUIDVorigePeriode As String = ""
                If dtHuidigVorigePeriode IsNot Nothing Then
                    hRowVorigePeriode = dtHuidigVorigePeriode.NewRow
                    sHGUIDVorigePeriode = System.Guid.NewGuid.ToString
                End If

                ' iElID is changed inside the row loop, so the next row of the same ID starts from
                ' the renamed value. The mapped names match no branch again, and the Replace below
                ' changes nothing a second time, so every row of one ID gets the same result.
                If iElID = "ParticipatingInterestsDisclosureSpecification" Then
                    iElID = "ParticipatingInterestsSpecification"
                ElseIf iElID = "OtherFinancialFixedAssetsNonCurrentSpecification" Then
                    iElID = "FinancialFixedAssetsOtherNoncurrentSpecification"
                ElseIf iElID = "OtherReceivablesCurrentSpecification" Then
                    iElID = "ReceivablesOtherCurrentSpecification"
                ElseIf iElID = "OtherPayablesNonCurrentSpecification" Then
                    iElID = "PayablesOtherNoncurrentSpecification"
                ElseIf iElID = "PayablesOtherRelatedPartiesNonCurrentSpecification" Then
                    iElID = "PayablesOtherPartiesNoncurrentSpecification"
                ElseIf iElID = "OtherPayablesCurrentSpecification" Then
                    iElID = "PayablesOtherCurrentSpecification"
                End If

                ' Applies to IDs that were not mapped too: BankOverdraftsNonCurrentSpecification
                ' becomes BankOverdraftsNoncurrentSpecification, which is the form the bank
                ' overdraft column check further down compares against.
                iElID = iElID.Replace("NonCurrent", "Noncurrent")
                If dtHuidig IsNot Nothing Then
                    hRow("ID") = iElID
                    hRow("GUID") = sHGUID
                    ' The flag is the only field that tells the current-period copy from the
                    ' previous-period copy.
                    hRow("IsVorigePeriode") = False
                End If
                If dtHuidigVorigePeriode IsNot Nothing Then
                    hRowVorigePeriode("ID") = iElID
                    hRowVorigePeriode("GUID") = sHGUIDVorigePeriode
                    hRowVorigePeriode("IsVorigePeriode") = True
                End If

                For iC As Integer = 0 To dtVorig.Columns.Count - 1
                    Dim sColNm As String = dtVorig.Columns(iC).ColumnName

                    ' These three columns are skipped because the new ID, a new GUID and the
                    ' period flag were already set above.
                    If Not (sColNm = "ID" Or sColNm = "GUID" Or sColNm = "IsVorigePeriode") Then
                        'Kolomnamen aanpassen, indien nodig
                        If sColNm = "NameCompany" And iElID = "ContractsOperatingLeaseSpecification" Then
                            sColNm = "ContractsOperatingLeaseNameCompany"
                        ElseIf sColNm = "NameReceivables" Then
                            sColNm = "NameCounterpartyReceivables"
                        ElseIf sColNm = "NamePayables" Then
                            sColNm = "NameCounterpartyPayables"
                        ElseIf sColNm = "IdentificationNumberBankOverdrafts" And (iElID = "BankOverdraftsNoncurrentSpecification" Or iElID = "BankOverdraftsCurrentSpecification") Then
                            sColNm = "IdentificationNumberPayables"
                        End If
                        ' The value is read by its index in the source row but written under the
                        ' possibly renamed column name.
                        Dim ooWaarde As Object = vRow(iC)
                        Dim bKonvertNaarDate As Boolean = False
                        'Waarden van kolommen die in 2012 date moesten zijn, moeten vanaf 2013 strings(integer) zijn,en omgekeerd
                        If sColNm = "EntityDateLastFinancialStatements" Or sColNm = "DateOfAdoptionForValueOfImmovablePropertyActRegisterBoundGood" Or sColNm = "ClosingDateRentContracts" Or sColNm = "ClosingDateContractsOperatingLease" Then
                            ' Only for reporting year 2012 are these four columns turned into
                            ' dates; in other years the value is copied unchanged.
                            If iRapportageJaar = 2012 Then
                                bKonvertNaarDate = True
                            End If
                        End If

                        ' Source columns that the target lacks are dropped silently, and target
                        ' columns with no source column keep whatever NewRow gave them.
                        If dtHuidig IsNot Nothing AndAlso dtHuidig.Columns.Contains(sColNm) Then
                            If bKonvertNaarDate Then
                                ' A value that is not a date, such as DBNull or free text, leaves
                                ' the target column unset instead of raising an error.
                                If IsDate(ooWaarde) Then
                                    Dim dPeriod As Date = Convert.ToDateTime(ooWaarde)
                                    hRow(sColNm) = dPeriod
                                Else
                                    'Geen waarde invullen
                                End If
                            Else
                                hRow(sColNm) = ooWaarde
                            End If
                        End If

                        ' Same rules as for dtHuidig, applied to the previous-period copy.
                        If dtHuidigVorigePeriode IsNot Nothing AndAlso dtHuidigVorigePeriode.Columns.Contains(sColNm) Then
                            If bKonvertNaarDate Then
                                If IsDate(ooWaarde) Then
                                    Dim dPeriod As Date = Convert.ToDateTime(ooWaarde)
                                    hRowVorigePeriode(sColNm) = dPeriod
                                Else
                                    'Geen waarde invullen
                                End If
                            Else
                                hRowVorigePeriode(sColNm) = ooWaarde
                            End If
                        End If
                    End If
                Next
                ' Rows are added only after every column has been filled, so a failure in the
                ' column loop leaves the target table without that row.
                If dtHuidig IsNot Nothing Then
                    dtHuidig.Rows.Add(hRow)
                End If
                If dtHuidigVorigePeriode IsNot Nothing Then
                    dtHuidigVorigePeriode.Rows.Add(hRowVorigePeriode)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Prefills the general tabs from the relation's stored record: company data and flags from the
    ''' reader, the visiting address (type 1) and the statutory seat (type 4), then defaults for the
    ''' compiler, the periods, the statement type, one operation row, the bank and the legal form.
    ''' </summary>
    Private Sub ImportRecordAlgemeen()
        ' With no relation selected, nothing is changed at all.
        If pub_iRelatieID <> 0 Then
            Dim iRelID As Integer = CInt(pub_iRelatieID)
            Dim sql As String = PMfuncties.HaalSqlImportRecordAlgemeen(iRelID)
            Dim dr As OdbcDataReader
            dr = _dataBase.GetReader(sql)

            Dim sRechtsvorm As String = ""
            Dim sSamensteller As String = ""
            Dim sBranche As String = ""
            Dim bDeclaration As Boolean = False

            ' Any error while reading, such as a missing column, ends the loop silently. An empty
            ' flag counts as False. Fields filled before the error keep their values, and the
            ' rest stay as they were.
            Try
                ' If the query returns several rows, the controls end up holding the last row's
                ' values.
                While dr.Read
                    'tabpage Kenmerkende Gegevens
                    txtNamebusiness.Text = dr("BedrijfsNaam").ToString.Trim
                    txtStatutoryNameEntity.Text = dr("BedrijfsNaam").ToString.Trim

                    Try
                        ' An empty or unreadable date clears the picker instead of leaving an
                        ' older date there.
                        Dim dOpgericht As Date = Convert.ToDateTime(dr("DatumOpgericht").ToString)
                        txtDateEstablishmentEntity.SelectedDate = dOpgericht
                    Catch ex As Exception
                        txtDateEstablishmentEntity.SelectedDate = Nothing
                    End Try

                    txtbankcd_RegistrationChamberOfCommerce.Text = dr("Kvknummer").ToString.Trim
                    txtEmailAddressFull.Text = dr("Email").ToString.Trim
                    txtAccountNumberBank.Text = dr("Bankrekeningnummer").ToString.Trim
                    'Keuze winstverdeling voor -> vooraf, anders achteraf
                    If dr("KeuzeWinstverdelingVoor").ToString.Trim = "" OrElse Not CBool(dr("KeuzeWinstverdelingVoor").ToString) Then
                        cmbBalanceSheetBeforeAfterAppropriationResults.Text = "Na"
                    Else
                        cmbBalanceSheetBeforeAfterAppropriationResults.Text = "Voor"
                    End If
                    ' Kept for the operation row added further down, not shown directly.
                    sBranche = dr("Bedrijfsactiviteit").ToString.Trim
                    txtNameIntermediary.Text = dr("Entiteit").ToString.Trim
                    txtDomicileIntermediary.Text = dr("EntiteitPlaats").ToString.Trim
                    txtTelephoneNumberIntermediary.Text = dr("EntiteitTelefoonNummer").ToString.Trim
                    txtEmailAddressIntermediary.Text = dr("EntiteitEmail").ToString.Trim
                    ' If this is empty, it is replaced later by the name of the logged-in staff
                    ' member.
                    sSamensteller = dr("Samensteller").ToString.Trim

                    txtGroupStructureUltimateParentName.Text = dr("Groepsnaam").ToString.Trim

                    'Rompslomp, zie tekst elders bij ophalen kamer van koophandel-info van debiteuren
                    sRechtsvorm = dr("Rechtsvorm").ToString.Trim

                    'tabpage Overig
                    bDeclaration = dr("chkRappSubAVA").ToString.Trim <> "" AndAlso CBool(dr("chkRappSubAVA").ToString)

                    Try
                        Dim dAVAdate As Date = Convert.ToDateTime(dr("txtRappSubDatumVerg").ToString)
                        txtDocumentAdoptionDate.SelectedDate = dAVAdate
                    Catch ex As Exception
                        txtDocumentAdoptionDate.SelectedDate = Nothing
                    End Try

                    ' Unlike the fields above, these three are copied without trimming.
                    txtSbiBusinessCode.Text = dr("SbiCode").ToString
                    txtSquareMeterSalesSurface.Text = dr("Verkoopoppervlakte").ToString
                    txtNumberLocations.Text = dr("AantalVerkooplocaties").ToString

                End While
            Catch ex As Exception
            End Try
            ' Reached both after a normal end of the loop and after an error swallowed by the
            ' catch above.
            dr.Close()

            Dim sLocBinnenNm As String = ""
            Dim sLocBinnenHnr As String = ""
            Dim sLocBinnenHnrToev As String = ""
            Dim sLocBinnenPc As String = ""
            Dim sLocBinnenPltsNm As String = ""
            Dim sLocBinnenLocatie As String = ""
            Dim sLocBinnenEn As String = "" 'Regio
            Dim sLocBinnenLand As String = ""
            Dim bLocBinnenIsPB As Boolean = False
            Dim bLocBinnenIsBuitenland As Boolean = False

            ' When the lookup fails, the address fields and checkboxes keep their current
            ' contents. For a PO box, the house number output holds the box number.
            Dim bOK As Boolean = PMfuncties.HaalAdres(_dataBase, iRelID, 1, sLocBinnenNm, sLocBinnenHnr, sLocBinnenHnrToev, sLocBinnenPc, sLocBinnenPltsNm, sLocBinnenLocatie, sLocBinnenEn, sLocBinnenLand, bLocBinnenIsBuitenland, "", bLocBinnenIsPB)
            If bOK Then
                ' Foreign and Dutch addresses go to separate sets of fields. The foreign set takes
                ' the country from the lookup, while the Dutch set always gets "Nederland" and
                ' also receives the region.
                If bLocBinnenIsBuitenland Then
                    chkAlgemeenBuitenlandsAdres.IsChecked = True
                    If bLocBinnenIsPB Then
                        chkAlgemeenPostbusAdres.IsChecked = True
                        txtPOBoxNumberAbroad.Text = sLocBinnenHnr
                    Else
                        txtStreetNameAbroad.Text = sLocBinnenNm
                        txtHouseNumberAbroad.Text = sLocBinnenHnr
                        txtHouseNumberAdditionAbroad.Text = sLocBinnenHnrToev
                        txtDescriptionLocationAbroad.Text = sLocBinnenLocatie
                    End If
                    txtPostalCodeAbroad.Text = sLocBinnenPc
                    txtPlaceOfResidenceAbroad.Text = sLocBinnenPltsNm
                    txtCountryNameISO_Abroad.Text = sLocBinnenLand
                Else
                    If bLocBinnenIsPB Then
                        chkAlgemeenPostbusAdres.IsChecked = True
                        txtPOBoxNumberNL.Text = sLocBinnenHnr
                    Else
                        txtStreetNameNL.Text = sLocBinnenNm
                        txtHouseNumberNL.Text = sLocBinnenHnr
                        txtHouseNumberAdditionNL.Text = sLocBinnenHnrToev
                        txtDescriptionLocationNL.Text = sLocBinnenLocatie
                    End If
                    txtPostalCodeNL.Text = sLocBinnenPc
                    txtPlaceOfResidenceNL.Text = sLocBinnenPltsNm
                    txtNameRegionNL.Text = sLocBinnenEn
                    txtCountryNameISO_NL.Text = "Nederland"
                End If
            End If

            '4=statutaire zetel 
            bOK = PMfuncties.HaalAdres(_dataBase, iRelID, 4, sLocBinnenNm, sLocBinnenHnr, sLocBinnenHnrToev, sLocBinnenPc, sLocBinnenPltsNm, sLocBinnenLocatie, sLocBinnenEn, sLocBinnenLand, bLocBinnenIsBuitenland, "", bLocBinnenIsPB)
            ' The statutory seat has no foreign branch; its country comes from the lookup. The
            ' locals from the first lookup are reused.
            If bOK Then
                If bLocBinnenIsPB Then
                    chkAlgemeenPostbusAdres_Stat.IsChecked = True
                    txtPOBoxNumberNL_Stat.Text = sLocBinnenHnr
                Else
                    txtStreetNameNL_Stat.Text = sLocBinnenNm
                    txtHouseNumberNL_Stat.Text = sLocBinnenHnr
                    txtHouseNumberAdditionNL_Stat.Text = sLocBinnenHnrToev
                    txtDescriptionLocationNL_Stat.Text = sLocBinnenLocatie
                End If
                txtPostalCodeNL_Stat.Text = sLocBinnenPc
                txtPlaceOfResidenceNL_Stat.Text = sLocBinnenPltsNm
                txtNameRegionNL_Stat.Text = sLocBinnenEn
                txtCountryNameISO_NL_Stat.Text = sLocBinnenLand
            End If

            ' Falls back to the staff name stored for Application.PersoonID.
            If sSamensteller = "" Then
                sSamensteller = CStr(_dataBase.GetValue("NaamPersoneel", "tblPersoneelEigen", "PersoonID=" & Application.PersoonID, ""))
            End If

            txtNameCompiler.Text = sSamensteller.Trim
            ' For iRapportageJaar 2013 this gives 2013-01-01 to 2013-12-31, and the previous
            ' period below becomes 2012-01-01 to 2012-12-31.
            Dim datBegin As Date = New Date(iRapportageJaar, 1, 1)
            Dim datEind As Date = New Date(iRapportageJaar, 12, 31)
            txtStartDateForFinancialPeriod.SelectedDate = datBegin
            txtEndDateForFinancialPeriod.SelectedDate = datEind
            txtStartDateForFinancialPeriodVorigePeriode.SelectedDate = datBegin.AddYears(-1)
            txtEndDateForFinancialPeriodVorigePeriode.SelectedDate = datEind.AddYears(-1)
            txtDocumentCreationDate.SelectedDate = Today
            chkDocumentAdoptionStatus.IsChecked = bDeclaration

            'Standaardwaarde "Jaarrekening" -> ook in Xbrl niet toegestaan om niet te kiezen
            cmbFinancialStatementType.SelectedIndex = 0

            'Toelichting wenv-meervoudig
            If sBranche <> "" Then
                'Rij naar meervoudig toevoegen
                Dim drNw As DataRow = virtualPMdtToelichtingWenvMeervoudig.NewRow
                ' Added as a current-period row (IsVorigePeriode False) under the window's
                ' multi-row ID for this note.
                Dim sGUID As String = System.Guid.NewGuid.ToString
                drNw("GUID") = sGUID
                drNw("IsVorigePeriode") = False
                drNw("ID") = sToelichtingWenvMeervoudigID
                drNw("NameOperation") = sBranche 'Naam bedrijf uit kamer van koophandel
                'Omzet, schoon bedrag
                Dim sOms As String = HaalSaldoUitTordeLixElement("NetRevenue")
                ' An empty balance is stored as the string "0", so the amount column never
                ' receives an empty string.
                If sOms = "" Then sOms = "0"
                drNw("TurnoverOperation") = sOms
                'Kostprijs van omzet, schoon bedrag
                sOms = HaalSaldoUitTordeLixElement("CostsRawMaterialsConsumables")
                If sOms = "" Then sOms = "0"
                drNw("CostPriceTurnoverOperation") = sOms

                virtualPMdtToelichtingWenvMeervoudig.Rows.Add(drNw)
            End If

            ' Reads the bank account field just filled from the reader. Contains is
            ' case-sensitive, so only upper-case codes match: a number containing RABO selects
            ' index 2. ABNA and FTSB both select index 0, and with no match the current selection
            ' stays.
            Dim sRekNr As String = txtAccountNumberBank.Text
            If sRekNr <> "" Then
                If sRekNr.Contains("ABNA") Or sRekNr.Contains("FTSB") Then
                    cmbBankName.SelectedIndex = 0
                ElseIf sRekNr.Contains("INGB") Then
                    cmbBankName.SelectedIndex = 1
                ElseIf sRekNr.Contains("RABO") Then
                    cmbBankName.SelectedIndex = 2
                End If
            End If

            ' If the reader failed before reading Rechtsvorm, the mapping receives an empty
            ' string.
            cmbLegalForm.Text = PMfuncties.HaalRechtsvormUitStringVoorComboLegalForm(sRechtsvorm)
        End If
    End Sub

End Class
End Namespace
