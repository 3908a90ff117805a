' Decides which report field codes apply for the loaded data and imports fixed, financial and
' previous-year data into the window's virtualPMdt tables. The Check functions read flags from row
' 0 of virtualPMdtKrediet or virtualPMdtAlgemeen and return False for codes to leave out.
' HaalAfwijkendeStartEnEindIndex maps a specification ID to a fixed pair of indexes.
' ImportRecordEnOfTordeLix runs the import in a set order behind a progress dialog and may offer
' to reuse last year's stored report. In that case ImportBancaireToelichtingVorigJaar parses that
' report and copies its rows through KopieerMeervoudigeRijenVorigJaar into the same shared tables.
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input

Namespace FenriRaKrediet
    Partial Public Class BalanceSheetNotesWindow
        Inherits Window

        ''' <summary>
        ''' Returns False for address codes that do not fit the address type in row 0 of
        ''' virtualPMdtKrediet, which must exist; both flag columns must hold values CBool accepts.
        ''' A code has to pass both the post-box block and the foreign block to get True. Example:
        ''' with post box True and foreign False, "StreetNameNL" fails the first block,
        ''' "PostalCodeNL" passes both and "PostalCodeAbroad" fails the second block.
        ''' </summary>
        Private Function CheckAdresCode(ByVal sCode As String) As Boolean
            Dim row As DataRow = virtualPMdtKrediet.Rows(0)
            Dim bPostbusAdres As Boolean = CBool(row("AlgemeenPostbusAdres"))
            Dim bBuitenlandsAdres As Boolean = CBool(row("AlgemeenBuitenlandsAdres"))

            If bPostbusAdres Then
                If sCode = "DescriptionLocationNL" Or sCode = "StreetNameNL" Or sCode = "HouseNumberNL" Or sCode = "HouseNumberAdditionNL" Then
                    Return False
                End If
                If sCode = "DescriptionLocationAbroad" Or sCode = "StreetNameAbroad" Or sCode = "HouseNumberAbroad" Or sCode = "HouseNumberAdditionAbroad" Then
                    Return False
                End If
            Else
                If sCode = "POBoxNumberNL" Then
                    Return False
                End If
                If sCode = "POBoxNumberAbroad" Then
                    Return False
                End If
            End If

            ' This check is separate from the post-box check above. With foreign True, every NL
            ' code is rejected, "POBoxNumberNL" included. With foreign False, every Abroad code is
            ' rejected.
            If bBuitenlandsAdres Then
                If sCode = "StreetNameNL" Or sCode = "HouseNumberNL" Or sCode = "HouseNumberAdditionNL" Or sCode = "PostalCodeNL" Or sCode = "PlaceOfResidenceNL" Or sCode = "NameRegionNL" Or sCode = "POBoxNumberNL" Or sCode = "DescriptionLocationNL" Or sCode = "CountryNameNL" Then
                    Return False
                End If
            Else
                If sCode = "StreetNameAbroad" Or sCode = "HouseNumberAbroad" Or sCode = "HouseNumberAdditionAbroad" Or sCode = "PostalCodeAbroad" Or sCode = "PlaceOfResidenceAbroad" Or sCode = "NameRegionAbroad" Or sCode = "POBoxNumberAbroad" Or sCode = "DescriptionLocationAbroad" Or sCode = "CountryNameAbroad" Then
                    Return False
                End If
            End If

            Return True
        End Function

        ''' <summary>
        ''' Hides DocumentAdoptionDate when the adoption status in row 0 is False. It also hides the
        ''' two reason and impact codes when the different-period status is False. Every other code
        ''' returns True. A DBNull status makes CBool throw.
        ''' </summary>
        Private Function CheckVastgesteldEnAfwijkendePeriodeCode(ByVal sCode As String) As Boolean
            If sCode = "DocumentAdoptionDate" Then
                If Not CBool(virtualPMdtAlgemeen.Rows(0)("DocumentAdoptionStatus")) Then
                    Return False
                End If
            ElseIf (sCode = "FinancialReportingPeriodDifferentThanAnnualReason" Or sCode = "FinancialReportingPeriodDifferentThanAnnualImpactComparatives") AndAlso Not CBool(virtualPMdtAlgemeen.Rows(0)("FinancialReportingPeriodDifferentThanAnnualStatus")) Then
                Return False
            End If
            Return True
        End Function

        ''' <summary>
        ''' These two codes are always excluded and every other code is allowed. No table data is
        ''' read.
        ''' </summary>
        Private Function CheckToelichtingBalansMeervoudigCode(ByVal sCode As String) As Boolean
            If sCode = "nlcd_FirstName" Or sCode = "nlcd_DateOfBirth" Then
                Return False
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' The flag chooses which of two parallel sets of five operation codes is kept. True keeps
        ''' the "...VorigePeriode" codes and drops the current ones, and False does the reverse. Any
        ''' other code returns True either way.
        ''' </summary>
        Private Function CheckToelichtingWenvMeervoudigCode(ByVal sCode As String, ByVal bBetreftVorigePeriodeMaarInHuidige As Boolean) As Boolean
            If sCode = "TurnoverOperationVorigePeriode" Or sCode = "CostPriceTurnoverOperationVorigePeriode" Or sCode = "PurchaseCostsOperationVorigePeriode" Or sCode = "WagesSalariesSocialSecurityChargesOperationVorigePeriode" Or sCode = "OtherOperatingExpensesOperationVorigePeriode" Then
                Return bBetreftVorigePeriodeMaarInHuidige
            ElseIf sCode = "TurnoverOperation" Or sCode = "CostPriceTurnoverOperation" Or sCode = "PurchaseCostsOperation" Or sCode = "WagesSalariesSocialSecurityChargesOperation" Or sCode = "OtherOperatingExpensesOperation" Then
                Return Not bBetreftVorigePeriodeMaarInHuidige
            Else
                Return True
            End If
        End Function

        ''' <summary>
        ''' Any failure returns an empty string, such as an empty table or a missing column. A
        ''' DBNull value also gives an empty string through ToString.
        ''' </summary>
        Private Function HaalKvknummer() As String
            Try
                Return virtualPMdtAlgemeen.Rows(0)("venjbw2i_ChamberOfCommerceRegistrationNumber").ToString()
            Catch ex As Exception
                Return ""
            End Try
        End Function

        ''' <summary>
        ''' Known IDs set both ByRef indexes and return True. An unknown ID returns False and leaves
        ''' the caller's values as they were. Several IDs share one range; for example
        ''' "AircraftsSpecification" and "ShipsSpecification" both give 3 and 7.
        ''' </summary>
        Private Function HaalAfwijkendeStartEnEindIndex(ByVal sId As String, ByRef iStartIndex As Integer, ByRef iEindIndex As Integer) As Boolean
            Dim bGevonden As Boolean = True
            Select Case sId
                Case "ParticipatingInterestsSpecification"
                    iStartIndex = 5
                    iEindIndex = 14
                Case "EquityBusinessNaturalPersonSpecification"
                    iStartIndex = 15
                    iEindIndex = 18
                Case "SecuritiesRegisterBoundGoodsSpecification"
                    iStartIndex = 19
                    iEindIndex = 21
                Case "SecuritiesNotRegisterBoundGoodsSpecification"
                    iStartIndex = 22
                    iEindIndex = 23
                Case "RentContractsSpecification"
                    iStartIndex = 24
                    iEindIndex = 28
                Case "ContractsOperatingLeaseSpecification"
                    iStartIndex = 29
                    iEindIndex = 34
                Case "ConsolidationFullyIncludedSpecification"
                    iStartIndex = 3
                    iEindIndex = 9
                Case "ConsolidationPartiallyIncludedSpecification"
                    iStartIndex = 5
                    iEindIndex = 9
                Case "NonConsolidationSubsidiaryWithoutCorporateRightsSpecification"
                    iStartIndex = 5
                    iEindIndex = 13
                Case "NonConsolidationInterestAtNetAssetValueSpecification"
                    iStartIndex = 5
                    iEindIndex = 13
                Case "NonConsolidationInterestNotIncludedInOtherCategoriesSpecification"
                    iStartIndex = 5
                    iEindIndex = 13
                Case "OperationSpecification"
                    iStartIndex = 3
                    iEindIndex = 13
                Case "BusinessPartnersSpecification"
                    iStartIndex = 3
                    iEindIndex = 5
                Case "ManagingSupervisoryDirectorsSpecification"
                    iStartIndex = 3
                    iEindIndex = 10
                Case "LandAndBuildingsSpecification"
                    iStartIndex = 3
                    iEindIndex = 10
                Case "AircraftsSpecification", "ShipsSpecification"
                    iStartIndex = 3
                    iEindIndex = 7
                Case "ReceivablesShareholdersParticipatingInterestsSpecification", "ReceivablesGroupCompaniesSpecification", "ReceivablesOtherRelatedPartiesSpecification", "ReceivablesOtherSpecification"
                    iStartIndex = 3
                    iEindIndex = 10
                Case "BankOverdraftsSpecification"
                    iStartIndex = 4
                    iEindIndex = 15
                Case "PayablesShareholdersParticipatingInterestsSpecification", "PayablesGroupCompaniesSpecification", "PayablesOtherPartiesSpecification"
                    iStartIndex = 4
                    iEindIndex = 13
                Case "SubordinatedLoansSpecification"
                    iStartIndex = 3
                    iEindIndex = 15
                Case "PayablesOtherSpecification"
                    iStartIndex = 3
                    iEindIndex = 13
                Case Else
                    bGevonden = False
            End Select
            Return bGevonden
        End Function

        ''' <summary>
        ''' With bAlleenTordeLix True, only financial data is imported. The fixed data,
        ''' principles and notes, and the offer to copy last year's report are all skipped.
        ''' </summary>
        Private Sub ImportRecordEnOfTordeLix(Optional ByVal bAlleenTordeLix As Boolean = False)
            ' A new Accountancy object over PMdb is made on each import, and the wait cursor stays
            ' until the end or until the question below.
            PMacc = New BRANODEX.Accountancy(PMdb)
            Mouse.OverrideCursor = Cursors.Wait

            ' The progress dialog is shown modelessly. DoEvents after each text change lets it
            ' repaint before the next long step runs on the UI thread.
            Dim msgBox As New frmMsgBox()
            If bAlleenTordeLix Then
                msgBox.txtProcedureInfo.Text = "De applicatie importeert beschikbare financiële data. Een ogenblik geduld s.v.p."
            Else
                msgBox.txtProcedureInfo.Text = "De applicatie importeert beschikbare vaste en financiële data. Een ogenblik geduld s.v.p."
            End If
            msgBox.txtMsg.Text = "Voorbereiden..."
            msgBox.Show()
            PMmisc.DoEvents()

            ' Fixed data is skipped when only financial data is wanted.
            If Not bAlleenTordeLix Then
                msgBox.txtMsg.Text = "Importeren van vaste gegevens..."
                PMmisc.DoEvents()
                ImportRecordAlgemeen()
                ImportRecordToelichtingBalans()
                ImportRecordOverigeToelichtingen()
                ImportRecordOverigeGegevens()
                ImportRecordToelichtingenAlgemeen()
            End If

            ' The financial import runs only when the year and period for the selected period are
            ' both nonzero. That is the current pair when bVorigePeriode is False and the previous
            ' pair when it is True. Example: bVorigePeriode False with iTordeLixPeriode 0 skips
            ' it. On import, bGecontroleerd is reset and both grids are enabled.
            If (Not bVorigePeriode And iTordeLixJaar <> 0 And iTordeLixPeriode <> 0) Or (bVorigePeriode And iTordeLixJaarVorig <> 0 And iTordeLixPeriodeVorig <> 0) Then
                msgBox.txtMsg.Text = "Importeren van financiële gegevens..."
                PMmisc.DoEvents()
                bGecontroleerd = False
                grdBalans.IsEnabled = True
                grdWenv.IsEnabled = True
                ImportTordeLixBalansWenV()
                ImportTordeLixPriveOpnamesEnStortingen()
            End If

            ' Visibility is recalculated in both modes, after the fixed and financial imports and
            ' before principles and notes are imported.
            ZichtbaarheidRechtsvorm()
            ZichtbaarheidJaarrekeningType()
            ZichtbaarheidGrondslagType()

            If Not bAlleenTordeLix Then
                msgBox.txtMsg.Text = "Importeren van grondslagen en toelichtingen..."
                PMmisc.DoEvents()
                ImportRecordGrondslagen(False)
                ImportRecordToelichtingenBalansWenv(True, True, False)
            End If

            ' The previous-year offer needs a full import and a nonzero relation ID. The lookup
            ' reads the stored report of the same message type for year iRapportageJaar - 1, with
            ' single quotes in sBerichtsoort doubled. It returns "" when no report is found, and
            ' no question is asked then.
            If Not bAlleenTordeLix And pub_iRelatieID <> 0 Then
                Try
                    Dim sXMLVorigJaar As String = CStr(PMdb.GetValue("Data", "tblXbrlRapportage", "BerichtSoort='" & Replace(sBerichtsoort, "'", "''") & "'AND RelatieID=" & pub_iRelatieID & " AND Jaar=" & (iRapportageJaar - 1), ""))
                    If sXMLVorigJaar <> "" Then
                        ' The wait cursor and the dialog are removed so the yes/no question can be
                        ' seen and answered. Both come back only if the user chooses Yes.
                        Mouse.OverrideCursor = Nothing
                        msgBox.Hide()
                        If PMmisc.Question("Vorig jaar heeft u voor dezelfde klant ook een kredietrapportage opgesteld. U heeft de mogelijkheid om o.a. de bancaire toelichtingen te importeren uit de kredietrapportage van vorig jaar." & Environment.NewLine & Environment.NewLine & "De gegevens betreffen de specificaties van vorderingen, schulden, registergoederen, zekerheden, huur- en pachtcontracten, operationele leasecontracten en leningen, garanties en voorschotten." & Environment.NewLine & Environment.NewLine & "Wenst u deze gegevens over te nemen uit de kredietrapportage van vorig jaar?", MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
                            Mouse.OverrideCursor = Cursors.Wait
                            msgBox.txtMsg.Text = "Importeren van diverse specificaties van vorig kaar..."
                            msgBox.Show()
                            PMmisc.DoEvents()
                            ImportBancaireToelichtingVorigJaar(sXMLVorigJaar)
                        End If
                    End If
                Catch ex As Exception
                    ' An exception from the lookup, the question or the copy ends up here. The
                    ' error shows its message, and rows already added before the failure stay in
                    ' the tables.
                    Mouse.OverrideCursor = Nothing
                    msgBox.Hide()
                    PMmisc.msgBoxError("Het overnemen van gegevens uit de kredietrapportage van vorig jaar is niet (volledig) gelukt. Controleer de overgenomen specificaties." & Environment.NewLine & Environment.NewLine & ex.Message, "", Me)
                End Try
            End If

            ' Closing the dialog and resetting the cursor runs after every path through the
            ' previous-year block, including a No answer and a caught error.
            msgBox.Close()
            Mouse.OverrideCursor = Nothing
        End Sub

        ''' <summary>
        ''' Last year's XML is read with IgnoreSchema, so it is loaded into the typed data set's own
        ''' tables and any inline schema is not used.
        ''' </summary>
        Private Sub ImportBancaireToelichtingVorigJaar(ByVal sXMLVorigJaar As String)
            Dim dsVorigJaar As New DataSetKredietrapportage2016()
            Dim reader As New System.IO.StringReader(sXMLVorigJaar)
            dsVorigJaar.ReadXml(reader, XmlReadMode.IgnoreSchema)

            Dim dtAlgemeen As DataTable = dsVorigJaar.virtualPMdtAlgemeen
            ' Last year's general row fills this form's previous-period header fields. Dates that
            ' are DBNull are skipped, so those pickers keep their current value. The two status
            ' columns go through CBool and must not be DBNull.
            If dtAlgemeen.Rows.Count <> 0 Then
                Dim row As DataRow = dtAlgemeen.Rows(0)
                chkFinancialReportingPeriodDifferentThanAnnualStatusVorigePeriode.IsChecked = CBool(row("FinancialReportingPeriodDifferentThanAnnualStatus"))
                If row("StartDateForFinancialPeriod") IsNot DBNull.Value Then
                    DirectCast(txtStartDateForFinancialPeriodVorigePeriode, DatePicker).SelectedDate = CDate(row("StartDateForFinancialPeriod"))
                End If
                If row("EndDateForFinancialPeriod") IsNot DBNull.Value Then
                    DirectCast(txtEndDateForFinancialPeriodVorigePeriode, DatePicker).SelectedDate = CDate(row("EndDateForFinancialPeriod"))
                End If
                If row("DocumentCreationDate") IsNot DBNull.Value Then
                    DirectCast(txtDocumentCreationDateVorigePeriode, DatePicker).SelectedDate = CDate(row("DocumentCreationDate"))
                End If
                chkDocumentAdoptionStatusVorigePeriode.IsChecked = CBool(row("DocumentAdoptionStatus"))
                If row("DocumentAdoptionDate") IsNot DBNull.Value Then
                    DirectCast(txtDocumentAdoptionDateVorigePeriode, DatePicker).SelectedDate = CDate(row("DocumentAdoptionDate"))
                End If
            End If

            ' Participating-interest and consolidation rows are copied only as previous-period
            ' rows, because the current-rows table is Nothing.
            Dim dtDeelnemingen As DataTable = dsVorigJaar.virtualPMdtToelichtingBalansMeervoudig
            Dim sDeelnemingenIds As String() = "ParticipatingInterestsSpecification;ConsolidationFullyIncludedSpecification;ConsolidationPartiallyIncludedSpecification;NonConsolidationSubsidiaryWithoutCorporateRightsSpecification;NonConsolidationInterestAtNetAssetValueSpecification;NonConsolidationInterestNotIncludedInOtherCategoriesSpecification".Split(";"c)
            KopieerMeervoudigeRijenVorigJaar(sDeelnemingenIds, dtDeelnemingen, Nothing, virtualPMdtToelichtingBalansMeervoudig)

            Dim dtVorderingen As DataTable = dsVorigJaar.virtualPMdtToelichtingBalansBancairVorderingenMeervoudig
            Dim sVorderingenIds As String() = "ReceivablesShareholdersParticipatingInterestsSpecification;ReceivablesGroupCompaniesSpecification;ReceivablesOtherRelatedPartiesSpecification;ReceivablesOtherSpecification".Split(";"c)
            ' Receivables are added twice to the same table, once as a current row and once as a
            ' previous-period row, each with its own GUID. For example, 2 source rows of
            ' "ReceivablesOtherSpecification" add 4 rows.
            KopieerMeervoudigeRijenVorigJaar(sVorderingenIds, dtVorderingen, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig)

            Dim dtVerplichtingen As DataTable = dsVorigJaar.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig
            Dim sVerplichtingenIds As String() = "SubordinatedLoansSpecification;BankOverdraftsSpecification;PayablesShareholdersParticipatingInterestsSpecification;PayablesGroupCompaniesSpecification;PayablesOtherPartiesSpecification;PayablesOtherSpecification".Split(";"c)
            KopieerMeervoudigeRijenVorigJaar(sVerplichtingenIds, dtVerplichtingen, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig)

            Dim dtRegistergoederen As DataTable = dsVorigJaar.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig
            Dim sRegistergoederenIds As String() = "LandAndBuildingsSpecification;AircraftsSpecification;ShipsSpecification".Split(";"c)
            KopieerMeervoudigeRijenVorigJaar(sRegistergoederenIds, dtRegistergoederen, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig)

            Dim dtOverig As DataTable = dsVorigJaar.virtualPMdtToelichtingBalansMeervoudig
            Dim sOverigIds As String() = "SecuritiesRegisterBoundGoodsSpecification;SecuritiesNotRegisterBoundGoodsSpecification;RentContractsSpecification;ContractsOperatingLeaseSpecification".Split(";"c)
            ' Securities, rent and lease rows are copied only as current-period rows.
            KopieerMeervoudigeRijenVorigJaar(sOverigIds, dtOverig, virtualPMdtToelichtingBalansMeervoudig, Nothing)

            ' The rent-contracts specification is made the current selection on the balance notes
            ' table before totals are recalculated.
            sToelichtingBalansMeervoudigID = "RentContractsSpecification"
            currentID = sToelichtingBalansMeervoudigID
            currentDataTable = virtualPMdtToelichtingBalansMeervoudig
            ZetTotalenToelichtingBalans()
        End Sub

        ''' <summary>
        ''' For each ID, takes last year's rows for its own current period (IsVorigePeriode=0). Each
        ''' one is copied as a new row into whichever targets are not Nothing, with the same ID, a
        ''' new GUID and the IsVorigePeriode flag set for that target. If both targets are Nothing,
        ''' nothing is added.
        ''' </summary>
        Private Sub KopieerMeervoudigeRijenVorigJaar(ByVal sIdArray As String(), ByVal dtVorig As DataTable, Optional ByVal dtHuidig As DataTable = Nothing, Optional ByVal dtHuidigVorigePeriode As DataTable = Nothing)
            For i As Integer = 0 To sIdArray.Length - 1
                Dim sId As String = sIdArray(i).ToString()
                ' The ID is put straight into the filter expression. The callers pass fixed
                ' literal IDs.
                Dim rows As DataRow() = dtVorig.Select("ID='" & sId & "' AND IsVorigePeriode=0")
                For Each rowVorig As DataRow In rows
                    Dim rowHuidig As DataRow = Nothing
                    Dim sGuidHuidig As String = ""
                    If dtHuidig IsNot Nothing Then
                        rowHuidig = dtHuidig.NewRow()
                        ' A new GUID for every created row keeps the copies apart from existing
                        ' rows and from each other.
                        sGuidHuidig = Guid.NewGuid().ToString()
                    End If

                    Dim rowHuidigVorigePeriode As DataRow = Nothing
                    Dim sGuidHuidigVorigePeriode As String = ""
                    If dtHuidigVorigePeriode IsNot Nothing Then
                        rowHuidigVorigePeriode = dtHuidigVorigePeriode.NewRow()
                        sGuidHuidigVorigePeriode = Guid.NewGuid().ToString()
                    End If

                    If sId = "" Then
                        sId = ""
                    End If

                    If dtHuidig IsNot Nothing Then
                        rowHuidig("ID") = sId
                        rowHuidig("GUID") = sGuidHuidig
                        rowHuidig("IsVorigePeriode") = False
                    End If
                    If dtHuidigVorigePeriode IsNot Nothing Then
                        rowHuidigVorigePeriode("ID") = sId
                        rowHuidigVorigePeriode("GUID") = sGuidHuidigVorigePeriode
                        rowHuidigVorigePeriode("IsVorigePeriode") = True
                    End If

                    ' Values are read by column position in the source and written by column name
                    ' in the target, so column order may differ. Columns the target lacks are
                    ' skipped, and target columns missing from the source keep their defaults.
                    For j As Integer = 0 To dtVorig.Columns.Count - 1
                        Dim sColumnName As String = dtVorig.Columns(j).ColumnName
                        If Not (sColumnName = "ID" Or sColumnName = "GUID" Or sColumnName = "IsVorigePeriode") Then
                            Dim oValue As Object = rowVorig(j)
                            If dtHuidig IsNot Nothing AndAlso dtHuidig.Columns.Contains(sColumnName) Then
                                rowHuidig(sColumnName) = oValue
                            End If
                            If dtHuidigVorigePeriode IsNot Nothing AndAlso dtHuidigVorigePeriode.Columns.Contains(sColumnName) Then
                                rowHuidigVorigePeriode(sColumnName) = oValue
                            End If
                        End If
                    Next

                    ' Rows are added only after every column is filled, so the table never holds a
                    ' partly filled copy.
                    If dtHuidig IsNot Nothing Then
                        dtHuidig.Rows.Add(rowHuidig)
                    End If
                    If dtHuidigVorigePeriode IsNot Nothing Then
                        dtHuidigVorigePeriode.Rows.Add(rowHuidigVorigePeriode)
                    End If
                Next
            Next
        End Sub
    End Class
End Namespace
