' Supports the credit report window: it decides which field codes apply to the current record,
' imports fixed and financial data, and can copy last year's bank-related specifications from a
' saved report. The Check functions read flags from the first row of the shared data tables and
' answer True when a code applies. The import routine reports progress in a dialog, runs the
' import, visibility and notes steps in a fixed order, and then offers the previous-year copy.
' That copy parses the stored XML, fills the previous-period date fields, passes groups of
' specification IDs to KopieerMeervoudigeRijenVorigJaar and recomputes totals for rent contracts.
Imports PM.DataController
Imports System.Data.SqlClient
Imports System.ServiceModel
Imports System.IO
Imports System.Windows
Imports System.Windows.Input


Namespace FenriRaKrediet
Partial Public Class CreditReportWindow3
    Inherits Window

    'Variablen

    'Globals ivm wijzigingen
#Region "Wrapper functions"
    ''' <summary>
    ''' Returns False for address codes that do not fit the current address type and True for all
    ''' others. The two flags are tested one after the other, so a code rejected by either test is
    ''' hidden. Example: with both flags True, "StreetNameNL" is rejected by the PO box test, while
    ''' "PostalCodeAbroad" passes both tests and returns True.
    ''' </summary>
    Private Function CheckAdresCode(ByVal sCode As String) As Boolean
        ' Reads only row 0, so the table must hold at least one row. A DBNull in either flag
        ' column fails the Boolean conversion and throws.
        With virtualPMdtKrediet.Rows(0)
            Dim bPostbusAdres As Boolean = .Item("AlgemeenPostbusAdres")
            Dim bBuitenlandsAdres As Boolean = .Item("AlgemeenBuitenlandsAdres")

            ' A PO box address hides the street and house-number codes for both countries. Any
            ' other address hides the two PO box number codes instead.
            If bPostbusAdres = True Then
                Select Case sCode
                    Case "DescriptionLocationNL", "StreetNameNL", "HouseNumberNL", "HouseNumberAdditionNL"
                        Return False
                    Case "DescriptionLocationAbroad", "StreetNameAbroad", "HouseNumberAbroad", "HouseNumberAdditionAbroad"
                        Return False
                End Select
            Else
                Select Case sCode
                    Case "POBoxNumberNL"
                        Return False
                    Case "POBoxNumberAbroad"
                        Return False
                End Select
            End If

            ' A foreign address hides every Dutch address code, including the PO box and country
            ' codes. A domestic address hides the matching foreign codes. Example: with PO box
            ' True and foreign False, "POBoxNumberNL" passes both tests and returns True.
            If bBuitenlandsAdres = True Then
                Select Case sCode
                    Case "StreetNameNL", "HouseNumberNL", "HouseNumberAdditionNL", "PostalCodeNL", "PlaceOfResidenceNL", "NameRegionNL", "POBoxNumberNL", "DescriptionLocationNL", "CountryName_NL"
                        Return False
                End Select
            Else
                Select Case sCode
                    Case "StreetNameAbroad", "HouseNumberAbroad", "HouseNumberAdditionAbroad", "PostalCodeAbroad", "PlaceOfResidenceAbroad", "NameRegionAbroad", "POBoxNumberAbroad", "DescriptionLocationAbroad", "CountryName_Abroad"
                        Return False
                End Select
            End If
        End With

        Return True
    End Function

#End Region

    ''' <summary>
    ''' The adoption date applies only when the adoption status is set. The reason and
    ''' comparatives-impact codes apply only when the different-period status is set. All other
    ''' codes return True.
    ''' </summary>
    Private Function CheckVastgesteldEnAfwijkendePeriodeCode(ByVal sCode As String) As Boolean
        If sCode = "DocumentAdoptionDate" Then
            ' CBool throws on DBNull, so the status columns in row 0 must hold a value whenever
            ' these codes are checked.
            If CBool(virtualPMdtAlgemeen.Rows(0)("DocumentAdoptionStatus")) = False Then Return False
        ElseIf sCode = "FinancialPeriodDifferentThanAnnualReason" Or sCode = "FinancialPeriodDifferentThanAnnualImpactComparatives" Then
            If CBool(virtualPMdtAlgemeen.Rows(0)("FinancialPeriodDifferentThanAnnualStatus")) = False Then Return False
        End If

        Return True
    End Function

    Private Function CheckToelichtingBalansMeervoudigCode(ByVal sCode As String) As Boolean
        ' First name and date of birth are excluded from this multiple-row note. Every other code
        ' is kept.
        If sCode = "nlcd_FirstName" Or sCode = "nlcd_DateOfBirth" Then Return False

        Return True
    End Function

    Private Function CheckOverigeToelichtingenMeervoudigCode(ByVal sCode As String) As Boolean
        ' Five role and type flags are excluded. Any other code returns True.
        If sCode = "IsCommissaris" Or sCode = "IsVoormaligBestuurderOfCommissaris" Or sCode = "IsLening" Or sCode = "IsVoorschot" Or sCode = "IsGarantie" Then Return False

        Return True
    End Function

    ''' <summary>
    ''' The flag picks which of two paired sets of turnover codes applies. Example: with the flag
    ''' True, "TurnoverOperationVorigePeriode" returns True and "TurnoverOperation" returns False.
    ''' With the flag False the results swap, and any other code returns True.
    ''' </summary>
    Private Function CheckToelichtingWenvMeervoudigCode(ByVal sCode As String, ByVal bBetreftVorigePeriodeMaarInHuidige As Boolean) As Boolean
        If sCode = "TurnoverOperationVorigePeriode" Or sCode = "CostPriceTurnoverOperationVorigePeriode" Then
            Return bBetreftVorigePeriodeMaarInHuidige
        ElseIf sCode = "TurnoverOperation" Or sCode = "CostPriceTurnoverOperation" Then
            Return (Not bBetreftVorigePeriodeMaarInHuidige)
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Fixed data is imported first, then the tordelix, then the visibility rules, then the
    ''' accounting policies and notes. Passing True skips every fixed-data step and skips the
    ''' previous-year offer.
    ''' </summary>
    Private Sub ImportRecordEnOfTordeLix(Optional ByVal bAlleenTordeLix As Boolean = False)
        ' The wait cursor is set before the Try, and the Finally always clears it, even when a
        ' step throws.
        Mouse.OverrideCursor = Cursors.Wait

        ' One dialog instance serves the whole run. It is hidden and shown again around the
        ' previous-year question and then closed in the Finally.
        Dim diagMsgBox As New frmMsgBox
        Try
            ' Only the intro text differs between the two modes. The progress text is changed
            ' before each stage.
            If bAlleenTordeLix = True Then
                diagMsgBox.txtProcedureInfo.Text = "De applicatie importeert beschikbare financiële data. Een ogenblik geduld s.v.p."
            Else
                diagMsgBox.txtProcedureInfo.Text = "De applicatie importeert beschikbare vaste en financiële data. Een ogenblik geduld s.v.p."
            End If
            diagMsgBox.txtMsg.Text = "Voorbereiden..."

            ' Each status change is followed by PMmisc.DoEvents before the next step starts.
            diagMsgBox.Show()
            PMmisc.DoEvents()

            ' The outer Try has no Catch, so an exception from these fixed-data imports reaches
            ' the caller once the Finally has run.
            If bAlleenTordeLix = False Then

                diagMsgBox.txtMsg.Text = "Importeren van vaste gegevens..."
                PMmisc.DoEvents()

                ImportRecordAlgemeen()
                ImportRecordToelichtingBalans()
                ImportRecordOverigeToelichtingen()
                ImportRecordOverigeGegevens()

            End If

            'Haal balansgegevens op als iTordeLix gevuld is
            If (Not bVorigePeriode And iTordeLixJaar <> 0 And iTordeLixPeriode <> 0) Or (bVorigePeriode And iTordeLixJaarVorig <> 0 And iTordeLixPeriodeVorig <> 0) Then
                ' This branch runs only when the year and period for the selected period are both
                ' non-zero. With zeros, the financial import is skipped and the visibility rules
                ' below still run.
                diagMsgBox.txtMsg.Text = "Importeren van financiële gegevens..."
                PMmisc.DoEvents()

                'Altijd False, als gecontroleerd dan worden ze automatisch ingevuld 
                'Wel als niet gecontroleerd, zodat je in het leeg blijft staan,
                'Bij controle moet je enters worden scherm te veranderen, veranderingstrigger
                'werkt pas bij tweede enter. Indien gecontroleerd gaat hij al trigger bij 1e enter
                bGecontroleerd = False

                ' Both grids are enabled here before the import. Nothing in this routine disables
                ' them again.
                grdBalans.IsEnabled = True
                grdWenv.IsEnabled = True

                ImportTordeLixBalansWenV()
            End If

            ' These three visibility steps run in both modes and whether or not financial data was
            ' imported.
            ZichtbaarheidRechtsvorm()
            ZichtbaarheidJaarrekeningType()
            ZichtbaarheidGrondslagType()

            'Haal grondslagen / toelichtingen op
            If bAlleenTordeLix = False Then
                diagMsgBox.txtMsg.Text = "Importeren van grondslagen en toelichtingen..."
                PMmisc.DoEvents()

                ' The argument values select the import variant. They are passed as fixed
                ' constants here.
                ImportRecordGrondslagen(False)
                ImportRecordToelichtingen(True, True, False)
            End If

            ' om oude gegevens mee te nemen vanuit vorig jaar
            If bAlleenTordeLix = False And pub_iRelatieID <> 0L Then
                ' A failure in the lookup leaves the data imported so far in place; a failure in the
                ' copy is reported. The dialog is closed and the cursor reset in the Finally below.
                Try
                    ' Looks up last year's stored report for the same message type and client,
                    ' with any single quotes in the message type doubled. Example: when
                    ' iRapportageJaar is 2024, the lookup asks for Jaar=2023. An empty result
                    ' skips the offer.
                    Dim sXMLVorigJaar As String = _pmDatabase.GetValue("Data", "tblXbrlRapportage", "BerichtSoort='" & Replace(sBerichtsoort, "'", "''") & "'" & "AND RelatieID=" & pub_iRelatieID & " AND Jaar=" & (iRapportageJaar - 1), "")
                    If sXMLVorigJaar <> "" Then
                        ' The cursor is cleared and the progress dialog hidden before the
                        ' question, so the user sees the prompt with a normal cursor and no dialog
                        ' covering it.
                        Mouse.OverrideCursor = Nothing
                        diagMsgBox.Hide()
                        If (PMmisc.Question("Vorig jaar heeft u voor dezelfde klant ook een kredietrapportage opgesteld. U heeft de mogelijkheid om o.a. de bancaire toelichtingen te importeren uit de kredietrapportage van vorig jaar." + Environment.NewLine + Environment.NewLine + "De gegevens betreffen de specificaties van vorderingen, schulden, registergoederen, zekerheden, huur- en pachtcontracten, operationele leasecontracten en leningen, garanties en voorschotten." + Environment.NewLine + Environment.NewLine + "Wenst u deze gegevens over te nemen uit de kredietrapportage van vorig jaar?",
                                                MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes) Then
                            ' After Yes, the wait cursor and the same dialog come back for the
                            ' copy step.
                            Mouse.OverrideCursor = Cursors.Wait

                            diagMsgBox.txtMsg.Text = "Importeren van diverse specificaties van vorig kaar..."
                            diagMsgBox.Show()
                            PMmisc.DoEvents()
                            Try
                                ' A failure in the copy, such as a null adoption status in last
                                ' year's data, is caught here and shown with its message. Rows
                                ' copied before the failure are left in place.
                                ImportBancaireToelichtingVorigJaar(sXMLVorigJaar)
                            Catch exImport As Exception
                                PMmisc.Information("De specificaties van vorig jaar konden niet volledig worden geïmporteerd." & Environment.NewLine & exImport.Message, Me)
                            End Try
                        End If
                    End If
                Catch ex As Exception

                End Try
            End If
        Finally
            diagMsgBox.Close()

            Mouse.OverrideCursor = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Parses the stored XML into a fresh typed dataset, ignoring any schema in the text. Columns
    ''' that the dataset does not define are dropped. Last year's rows are then merged into the
    ''' current tables, group by group.
    ''' </summary>
    Private Sub ImportBancaireToelichtingVorigJaar(ByVal sXMLVorigJaar As String)
        Dim ds As New DataSetKredietrapportage2012
        Dim sr As New StringReader(sXMLVorigJaar)
        ds.ReadXml(sr, XmlReadMode.IgnoreSchema)
        Dim virtualPMdtAlgemeen_vorigejaar As DataTable = ds.virtualPMdtAlgemeen
        ' Last year's own period dates and adoption data fill the previous-period controls of this
        ' report. A null date leaves its picker unchanged.
        If virtualPMdtAlgemeen_vorigejaar.Rows.Count <> 0 Then
            With virtualPMdtAlgemeen_vorigejaar.Rows(0)
                If .Item("StartDateForFinancialPeriod") IsNot DBNull.Value Then Me.txtStartDateForFinancialPeriodVorigePeriode.SelectedDate = CDate(.Item("StartDateForFinancialPeriod"))
                If .Item("EndDateForFinancialPeriod") IsNot DBNull.Value Then Me.txtEndDateForFinancialPeriodVorigePeriode.SelectedDate = CDate(.Item("EndDateForFinancialPeriod"))

                ' Unlike the dates, the status goes through CBool with no null check, so a DBNull
                ' here throws to the caller.
                Me.chkDocumentAdoptionStatusVorigePeriode.IsChecked = CBool(.Item("DocumentAdoptionStatus"))
                If .Item("DocumentAdoptionDate") IsNot DBNull.Value Then Me.txtDocumentAdoptionDateVorigePeriode.SelectedDate = CDate(.Item("DocumentAdoptionDate"))
            End With
        End If

        Dim virtualPMdtToelichtingBalansMeervoudig_vorigejaar As DataTable = ds.virtualPMdtToelichtingBalansMeervoudig
        ' Each group is one semicolon-separated string split into an array of specification IDs.
        ' KopieerMeervoudigeRijenVorigJaar receives this array together with last year's table.
        Dim sIDsBancaireDeelnemingsVerhoudingen() As String = "ParticipatingInterestsSpecification;ConsolidationFullyIncludedSpecification;ConsolidationPartiallyIncludedSpecification;NonConsolidationSubsidiaryWithoutCorporateRightsSpecification;NonConsolidationInterestAtNetAssetValueSpecification;NonConsolidationInterestNotIncludedInOtherCategoriesSpecification".Split(";"c)
        ' In this call the third argument is Nothing and the fourth is the current table. The
        ' rest-notes call further down uses the reverse pattern.
        KopieerMeervoudigeRijenVorigJaar(sIDsBancaireDeelnemingsVerhoudingen, virtualPMdtToelichtingBalansMeervoudig_vorigejaar, Nothing, virtualPMdtToelichtingBalansMeervoudig)

        Dim virtualPMdtToelichtingBalansBancairVorderingenMeervoudig_vorigejaar As DataTable = ds.virtualPMdtToelichtingBalansBancairVorderingenMeervoudig
        Dim sIDsBancaireBalansVorderingenMeervoudig() As String = "ReceivablesShareholdersParticipatingInterestsNoncurrentSpecification;ReceivablesGroupCompaniesNoncurrentSpecification;ReceivablesOtherRelatedPartiesNoncurrentSpecification;FinancialFixedAssetsOtherNoncurrentSpecification;ReceivablesShareholdersParticipatingInterestsCurrentSpecification;ReceivablesGroupCompaniesCurrentSpecification;ReceivablesOtherRelatedPartiesCurrentSpecification;ReceivablesOtherCurrentSpecification".Split(";"c)
        ' The receivables, payables and registered-goods groups pass the same current table as
        ' both the third and the fourth argument.
        KopieerMeervoudigeRijenVorigJaar(sIDsBancaireBalansVorderingenMeervoudig, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig_vorigejaar, Me.virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, Me.virtualPMdtToelichtingBalansBancairVorderingenMeervoudig)

        Dim virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig_vorigejaar As DataTable = ds.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig
        Dim sIDsBancaireBalansVerplichtingenMeervoudig() As String = "SubordinatedLoansNoncurrentSpecification;SubordinatedLoansCurrentSpecification;BankOverdraftsNoncurrentSpecification;BankOverdraftsCurrentSpecification;PayablesShareholdersParticipatingInterestsNoncurrentSpecification;PayablesGroupCompaniesNoncurrentSpecification;PayablesOtherPartiesNoncurrentSpecification;PayablesOtherNoncurrentSpecification;PayablesShareholdersParticipatingInterestsCurrentSpecification;PayablesGroupCompaniesCurrentSpecification;PayablesOtherRelatedPartiesCurrentSpecification;PayablesOtherCurrentSpecification".Split(";"c)
        KopieerMeervoudigeRijenVorigJaar(sIDsBancaireBalansVerplichtingenMeervoudig, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig_vorigejaar, Me.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, Me.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig)

        Dim virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig_vorigejaar As DataTable = ds.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig
        Dim sIDsBancaireBalansRegistergoederenMeervoudig() As String = "BusinessPremisesWithSoilSpecification;AircraftsSpecification;ShipsSpecification".Split(";"c)
        KopieerMeervoudigeRijenVorigJaar(sIDsBancaireBalansRegistergoederenMeervoudig, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig_vorigejaar, Me.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, Me.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig)

        ' The same previous-year table is fetched again for a second group of IDs. This group
        ' covers securities, rent and operating-lease specifications.
        Dim virtualPMdtToelichtingBalansMeervoudig_vorigejaar2 As DataTable = ds.virtualPMdtToelichtingBalansMeervoudig
        Dim sIDsBancaireRestToelichtingMeervoudig() As String = "SecuritiesRegisterBoundGoodsSpecification;SecuritiesNotRegisterBoundGoodsSpecification;RentContractsSpecification;ContractsOperatingLeaseSpecification".Split(";"c)
        KopieerMeervoudigeRijenVorigJaar(sIDsBancaireRestToelichtingMeervoudig, virtualPMdtToelichtingBalansMeervoudig_vorigejaar2, Me.virtualPMdtToelichtingBalansMeervoudig, Nothing)

        Dim virtualPMdtOverigeToelichtingenMeervoudig_vorigejaar2 As DataTable = ds.virtualPMdtOverigeToelichtingenMeervoudig
        Dim sIDsBancaireOverigeToelichtingMeervoudig() As String = "LoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification".Split(";"c)
        KopieerMeervoudigeRijenVorigJaar(sIDsBancaireOverigeToelichtingMeervoudig, virtualPMdtOverigeToelichtingenMeervoudig_vorigejaar2, Me.virtualPMdtOverigeToelichtingenMeervoudig, Nothing)

        ' The shared current ID and current table are set to the rent contracts specification
        ' before ZetTotalenToelichtingBalans runs. The totals are therefore computed for that
        ' specification, whichever group was copied last.
        sToelichtingBalansMeervoudigID = "RentContractsSpecification"
        currentID = sToelichtingBalansMeervoudigID
        currentDataTable = Me.virtualPMdtToelichtingBalansMeervoudig
        ZetTotalenToelichtingBalans()

    End Sub

    ''' <summary>
    ''' Any exception, for example an empty table or a missing column, gives an empty string. A
    ''' DBNull value also converts to an empty string through ToString.
    ''' </summary>
    Private Function HaalKvknummer() As String
        Try
            Return (virtualPMdtAlgemeen.Rows(0)("bankcd_RegistrationChamberOfCommerce").ToString)
        Catch ex As Exception
            Return ("")
        End Try
    End Function

    ''' <summary>
    ''' Returns True and sets both ByRef indexes for a known specification ID. For an unknown ID it
    ''' returns False and leaves both arguments unchanged, so callers must check the result before
    ''' using them. The range is inclusive. Example: "RentContractsSpecification" gives 25 to 29,
    ''' five positions, and "SecuritiesNotRegisterBoundGoodsSpecification" gives the single position
    ''' 24.
    ''' </summary>
    Private Function HaalAfwijkendeStartEnEindIndex(ByVal sID As String, ByRef iStartIndex As Integer, ByRef iEindIndex As Integer) As Boolean
        Select Case sID
            Case "ParticipatingInterestsSpecification"
                iStartIndex = 5
                iEindIndex = 16
            Case "EquityBusinessNaturalPersonSpecification"
                iStartIndex = 17
                iEindIndex = 20
            Case "SecuritiesRegisterBoundGoodsSpecification"
                iStartIndex = 21
                iEindIndex = 23
            Case "SecuritiesNotRegisterBoundGoodsSpecification"
                iStartIndex = 24
                iEindIndex = 24
            Case "RentContractsSpecification"
                iStartIndex = 25
                iEindIndex = 29
            Case "ContractsOperatingLeaseSpecification"
                iStartIndex = 30
                iEindIndex = 35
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
            Case "ChangeAccountingPoliciesSpecification"
                iStartIndex = 3
                iEindIndex = 3
            Case "OperationSpecification"
                iStartIndex = 3
                iEindIndex = 7
            Case "ManagingSupervisoryDirectorsSpecification"
                iStartIndex = 3
                iEindIndex = 9
            Case "BusinessPartnersSpecification"
                iStartIndex = 3
                iEindIndex = 5
            Case "LoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification"
                iStartIndex = 8
                iEindIndex = 18
            Case "LandAndBuildingsSpecification"
                iStartIndex = 3
                iEindIndex = 10
            ' IDs that share a row layout are grouped in one Case and get the same range. Aircraft
            ' and ships both give 3 to 7.
            Case "AircraftsSpecification", "ShipsSpecification"
                iStartIndex = 3
                iEindIndex = 7
            ' All eight receivables IDs used by the previous-year copy share the range 3 to 10.
            Case "ReceivablesShareholdersParticipatingInterestsNoncurrentSpecification", "ReceivablesGroupCompaniesNoncurrentSpecification", "ReceivablesOtherRelatedPartiesNoncurrentSpecification", "FinancialFixedAssetsOtherNoncurrentSpecification", "ReceivablesShareholdersParticipatingInterestsCurrentSpecification", "ReceivablesGroupCompaniesCurrentSpecification", "ReceivablesOtherRelatedPartiesCurrentSpecification", "ReceivablesOtherCurrentSpecification"
                iStartIndex = 3
                iEindIndex = 10
            Case "BankOverdraftsNoncurrentSpecification", "BankOverdraftsCurrentSpecification"
                iStartIndex = 4
                iEindIndex = 15
            Case "PayablesShareholdersParticipatingInterestsNoncurrentSpecification", "PayablesGroupCompaniesNoncurrentSpecification", "PayablesOtherPartiesNoncurrentSpecification", "PayablesShareholdersParticipatingInterestsCurrentSpecification", "PayablesGroupCompaniesCurrentSpecification", "PayablesOtherRelatedPartiesCurrentSpecification"
                iStartIndex = 4
                iEindIndex = 13
            Case "SubordinatedLoansNoncurrentSpecification", "SubordinatedLoansCurrentSpecification"
                iStartIndex = 3
                iEindIndex = 15
            Case "PayablesOtherNoncurrentSpecification", "PayablesOtherCurrentSpecification"
                iStartIndex = 3
                iEindIndex = 13
            ' This includes IDs that differ only in spelling or case, since Select Case compares
            ' the text exactly under the default comparison.
            Case Else
                Return False
        End Select

        Return True
    End Function

End Class
End Namespace
