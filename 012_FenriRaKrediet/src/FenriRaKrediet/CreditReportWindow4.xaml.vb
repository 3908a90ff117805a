' Decides which XBRL codes apply to the credit report, maps specification IDs to DataGrid index
' ranges, and runs the import of fixed data, financial data, principles and notes into the
' window's virtualPM tables. ImportRecordEnOfTordeLix drives the import order behind a progress
' message form. On a full import with an active relation, it may also load last year's stored
' report XML. ImportBancaireToelichtingVorigJaar then passes that report's multi-row tables to
' KopieerMeervoudigeRijenVorigJaar, which copies the matching rows under new GUIDs. The code
' shares form-level state such as currentID, currentDataTable and the period flags.
Imports System.IO
Imports System.Windows
Imports System.Windows.Input

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow4
    Inherits Window

#Region "Declarations"

    ''' <summary>
    ''' Used only to fetch last year's stored report XML by message type, relation and year.
    ''' </summary>
    Private _database As BRANODEX.DataBase

#End Region ' Declarations

#Region "XBRL Cardinality and Selection Element"

    ''' <summary>
    ''' Hides the address variant that is not in use: when AlgemeenBuitenlandsAdres is True the NL
    ''' codes give False, otherwise the Abroad codes do, and every other code gives True. Example:
    ''' flag False, "PostalCodeAbroad" gives False and "PostalCodeNL" gives True. Needs row 0 of
    ''' virtualPMdtKrediet with a value CType can turn into Boolean, or it throws.
    ''' </summary>
    Private Function CheckAdresCode(sCode As String) As Boolean
        If CType(virtualPMdtKrediet.Rows(0)("AlgemeenBuitenlandsAdres"), Boolean) Then
            If sCode = "StreetNameNL" Or sCode = "HouseNumberNL" _
                Or sCode = "HouseNumberAdditionNL" Or sCode = "PostalCodeNL" _
                Or sCode = "PlaceOfResidenceNL" Or sCode = "NameRegionNL" _
                Or sCode = "POBoxNumberNL" Or sCode = "DescriptionLocationNL" Or sCode = "CountryNameISO_NL" Then
                Return False
            Else
                Return True
            End If
        Else
            If sCode = "StreetNameAbroad" Or sCode = "HouseNumberAbroad" _
                Or sCode = "HouseNumberAdditionAbroad" Or sCode = "PostalCodeAbroad" _
                Or sCode = "PlaceOfResidenceAbroad" Or sCode = "NameRegionAbroad" _
                Or sCode = "POBoxNumberAbroad" Or sCode = "DescriptionLocationAbroad" Or sCode = "CountryNameISO_Abroad" Then
                Return False
            Else
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Only three codes depend on data: DocumentAdoptionDate follows DocumentAdoptionStatus, and
    ''' the two FinancialPeriodDifferentThanAnnual codes follow
    ''' FinancialPeriodDifferentThanAnnualStatus, all read from row 0 of virtualPMdtAlgemeen. Any
    ''' other code returns True.
    ''' </summary>
    Private Function CheckVastgesteldEnAfwijkendePeriodeCode(sCode As String) As Boolean
        If sCode = "DocumentAdoptionDate" Then
            If CType(virtualPMdtAlgemeen.Rows(0)("DocumentAdoptionStatus"), Boolean) Then
                Return True
            Else
                Return False
            End If
        ElseIf sCode = "FinancialPeriodDifferentThanAnnualReason" Or sCode = "FinancialPeriodDifferentThanAnnualImpactComparatives" Then
            If CType(virtualPMdtAlgemeen.Rows(0)("FinancialPeriodDifferentThanAnnualStatus"), Boolean) Then
                Return True
            Else
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' These five codes are excluded whatever the data holds; all other codes are kept.
    ''' </summary>
    Private Function CheckOverigeToelichtingenCode(sCode As String) As Boolean
        If sCode = "IsCommissaris" Or sCode = "IsVoormaligBestuurderOfCommissaris" Or sCode = "IsLening" _
            Or sCode = "IsVoorschot" Or sCode = "IsGarantie" Then
            Return False
        Else
            Return True
        End If
    End Function

#End Region ' XBRL Cardinality and Selection Element

#Region "Miscallaneous"

    ''' <summary>
    ''' Any failure, such as no row or a missing column, returns an empty string instead of
    ''' throwing; a DBNull value also yields an empty string through ToString.
    ''' </summary>
    Private Function HaalKvknummer() As String
        Try
            Return virtualPMdtKrediet.Rows(0)("AlgemeenKvknummer").ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Haalt op welk indexnummer in de DataGrids moet worden opgehaald. 
    ''' </summary>
    Private Function HaalAfwijkendeStartEnEindIndex(sId As String, ByRef iStartIndex As Integer, ByRef iEindIndex As Integer) As Boolean
        ' The two indexes are set only through ByRef and only for known IDs. On False they keep
        ' the caller's values, so callers must check the result first. Example:
        ' "BankOverdraftsCurrentSpecification" sets 3 and 12 and returns True.
        Select Case sId
            ' Aanmaken
            Case "ParticipatingInterestsDisclosureSpecification" ' Toelichting FinancialFixedAssetsBalance
                iStartIndex = 4
                iEindIndex = 16
            Case "EquityBusinessNaturalPersonSpecification" ' Toelichting Equity
                iStartIndex = 17
                iEindIndex = 18

                ' Toelichtingen op de balans
            Case "SecuritiesRegisterBoundGoodsSpecification" ' Ander kader actief
                iStartIndex = 19
                iEindIndex = 21
            Case "SecuritiesNotRegisterBoundGoodsSpecification" ' Ander kader actief
                iStartIndex = 22
                iEindIndex = 22

                ' Overige toelichtingen
            Case "RentContractsSpecification"
                iStartIndex = 23
                iEindIndex = 26
            Case "ContractsOperatingLeaseSpecification"
                iStartIndex = 27
                iEindIndex = 30

            ' The IDs from here on are grouped where they share a range, so one Case line covers,
            ' for example, both the current and non-current receivables variants with 2 to 8.
            Case "ConsolidationFullyIncludedSpecification"
                iStartIndex = 2
                iEindIndex = 8
            Case "ConsolidationPartiallyIncludedSpecification"
                iStartIndex = 4
                iEindIndex = 8
            Case "NonConsolidationSubsidiaryWithoutCorporateRightsSpecification"
                iStartIndex = 4
                iEindIndex = 12
            Case "NonConsolidationInterestAtNetAssetValueSpecification"
                iStartIndex = 4
                iEindIndex = 12
            Case "NonConsolidationInterestNotIncludedInOtherCategoriesSpecification"
                iStartIndex = 4
                iEindIndex = 12
            Case "OperationSpecification"
                iStartIndex = 2
                iEindIndex = 4
            Case "DirectorsSupervisoryDirectorsSpecification"
                iStartIndex = 2
                iEindIndex = 8
            Case "PartnersSpecification"
                iStartIndex = 2
                iEindIndex = 4
            Case "LoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification"
                iStartIndex = 7
                iEindIndex = 18
            Case "BusinessPremisesWithSoilSpecification"
                iStartIndex = 2
                iEindIndex = 8
            Case "AircraftsSpecification", "ShipsSpecification"
                iStartIndex = 2
                iEindIndex = 6
            Case "ReceivablesShareholdersParticipatingInterestsNonCurrentSpecification", _
                "ReceivablesGroupCompaniesNonCurrentSpecification", "ReceivablesOtherRelatedPartiesNonCurrentSpecification", _
                "OtherFinancialFixedAssetsNonCurrentSpecification", "ReceivablesShareholdersParticipatingInterestsCurrentSpecification", _
                "ReceivablesGroupCompaniesCurrentSpecification", "ReceivablesOtherRelatedPartiesCurrentSpecification", _
                "OtherReceivablesCurrentSpecification"
                iStartIndex = 2
                iEindIndex = 8
            Case "SubordinatedLoansNonCurrentSpecification", "SubordinatedLoansCurrentSpecification"
                iStartIndex = 2
                iEindIndex = 11
            Case "BankOverdraftsNonCurrentSpecification", "BankOverdraftsCurrentSpecification"
                iStartIndex = 3
                iEindIndex = 12
            Case "PayablesShareholdersParticipatingInterestsNonCurrentSpecification", _
                "PayablesGroupCompaniesNonCurrentSpecification", "PayablesOtherRelatedPartiesNonCurrentSpecification", "OtherPayablesNonCurrentSpecification", _
                "PayablesShareholdersParticipatingInterestsCurrentSpecification", "PayablesGroupCompaniesCurrentSpecification", _
                "PayablesOtherRelatedPartiesCurrentSpecification", "OtherPayablesCurrentSpecification"
                iStartIndex = 2
                iEindIndex = 9
            Case Else
                Return False
        End Select
        Return True
    End Function

#End Region

#Region "Importeren"

    ''' <summary>
    ''' Importeert de vaste gegevens en/of de financiële gegevens
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ImportRecordEnOfTordeLix(Optional bAlleenTordeLix As Boolean = False)
        ' The wait cursor is set before the Try, so the Finally always resets it and closes the
        ' message form, even when an import step throws.
        Mouse.OverrideCursor = Cursors.Wait
        Dim frmMelding As New frmMsgBox
        Try
            If bAlleenTordeLix Then
                frmMelding.txtProcedureInfo.Text = "De applicatie importeert beschikbare financiële data. Een ogenblik geduld s.v.p."
            Else
                frmMelding.txtProcedureInfo.Text = "De applicatie importeert beschikbare vaste en financiële data. Een ogenblik geduld s.v.p."
            End If

            frmMelding.txtMsg.Text = "Voorbereiden..."
            frmMelding.Show()
            ' Pumps pending UI messages so the message form paints before the long synchronous
            ' import starts.
            PMmisc.DoEvents()
            ' Fixed data is imported first, so the legal-form visibility and the notes steps below
            ' see it.
            If Not bAlleenTordeLix Then
                frmMelding.txtMsg.Text = "Importeren van vaste gegevens..."
                PMmisc.DoEvents()
                ImportRecordAlgemeen()
                ImportRecordToelichtingBalans()
                ImportRecordOverigeToelichtingen()
                ImportRecordOverigeGegevens()
            End If
            ' Financial data is imported only when the year and period for the selected period are
            ' both set, current or previous as bVorigePeriode chooses. This check also runs in the
            ' financial-only mode. Before importing it clears bGecontroleerd and re-enables both
            ' grids.
            If (Not bVorigePeriode And iTordeLixJaar <> Nothing And iTordeLixPeriode <> Nothing) Or _
                (bVorigePeriode And iTordeLixJaarVorig <> Nothing And iTordeLixPeriodeVorig <> Nothing) Then
                frmMelding.txtMsg.Text = "Importeren van financiële gegevens..."
                PMmisc.DoEvents()
                bGecontroleerd = False
                grdBalans.IsEnabled = True
                grdWenv.IsEnabled = True
                ImportTordeLixBalansWenV()
            End If

            ' Runs in both modes, after fixed and financial data, so visibility follows the
            ' imported legal form.
            ZichtbaarheidRechtsvorm()

            If Not bAlleenTordeLix Then
                frmMelding.txtMsg.Text = "Importeren van grondslagen en toelichtingen..."
                PMmisc.DoEvents()
                ' Principles and notes come after the financial import, in full imports only.
                ImportRecordGrondslagen(False)
                ImportRecordToelichtingen(True, True, False)
            End If

            ' Only a full import with an active relation looks for last year's report; the query
            ' doubles single quotes in sBerichtsoort and asks for Jaar equal to iRapportageJaar
            ' minus one.
            If Not bAlleenTordeLix And iActieveRelatieID <> Nothing Then
                Dim sXMLVorigJaar As String
                Try
                    sXMLVorigJaar = _database.GetValue("Data", "tblXbrlRapportage", "BerichtSoort='" & Replace(sBerichtsoort, "'", "''") & "'" _
                        & "AND RelatieID=" & iActieveRelatieID & " AND Jaar=" & iRapportageJaar - 1, "")
                    ' An empty result means no report exists; a failing lookup lands in the outer
                    ' Catch and is ignored silently.
                    If sXMLVorigJaar <> "" Then
                        ' The cursor is reset and the message form hidden so the user can answer
                        ' the question; both come back only when the user answers Yes.
                        Mouse.OverrideCursor = Nothing
                        frmMelding.Hide()
                        If PMmisc.Question("Vorig jaar heeft u voor dezelfde klant ook een kredietrapportage opgesteld. U heeft de mogelijkheid om o.a. de bancaire toelichtingen te importeren uit de kredietrapportage van vorig jaar." + Environment.NewLine + Environment.NewLine + _
                                           "De gegevens betreffen de specificaties van vorderingen, schulden, registergoederen, zekerheden, huur- en pachtcontracten en operationele leasecontracten." + Environment.NewLine + Environment.NewLine + _
                                            "Wenst u deze gegevens over te nemen uit de kredietrapportage van vorig jaar?", MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
                            Mouse.OverrideCursor = Cursors.Wait
                            frmMelding.txtMsg.Text = "Importeren van diverse specificaties van vorig kaar..."
                            frmMelding.Show()
                            PMmisc.DoEvents()
                            ' A failure while copying is reported to the user here rather than
                            ' being swallowed by the outer Catch, but rows copied before the
                            ' failure stay in the tables.
                            Try
                                ImportBancaireToelichtingVorigJaar(sXMLVorigJaar)
                            Catch exImport As Exception
                                PMmisc.Information("De specificaties van vorig jaar konden niet volledig worden geïmporteerd." & Environment.NewLine & exImport.Message, Me)
                            End Try
                        End If
                    End If
                Catch ex As Exception
                    'Geen bestaand document gevonden
                End Try
            End If
        Finally
            ' Runs on every path, including the early Hide and any exception.
            frmMelding.Close()
            Mouse.OverrideCursor = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Parses last year's report into a typed dataset, ignoring the XML schema, and copies four
    ''' groups of specification rows. The three bank groups go into both the current and the
    ''' previous-period tables; the general group goes only into the current table. It then selects
    ''' the rent contracts specification and recalculates the balance-note totals.
    ''' </summary>
    Private Sub ImportBancaireToelichtingVorigJaar(sXMLVorigJaar As String)
        Dim ds As New DataSetKredietrapportage2010
        Dim srStream As New StringReader(sXMLVorigJaar)
        ds.ReadXml(srStream, XmlReadMode.IgnoreSchema)

        ' DataTable bepalen
        Dim dtVorig As DataTable = ds.virtualPMdtToelichtingBalansBancairVorderingenMeervoudig
        ' This list holds last year's ID names, such as OtherFinancialFixedAssetsSpecification and
        ' OtherReceivablesSpecification. KopieerMeervoudigeRijenVorigJaar filters on these names
        ' and stores the rows under the current names.
        Dim sIDArray As String() = "ReceivablesShareholdersParticipatingInterestsNonCurrentSpecification;ReceivablesGroupCompaniesNonCurrentSpecification;OtherFinancialFixedAssetsSpecification;ReceivablesShareholdersParticipatingInterestsCurrentSpecification;ReceivablesGroupCompaniesCurrentSpecification;OtherReceivablesSpecification".Split(";"c)
        KopieerMeervoudigeRijenVorigJaar(sIDArray, dtVorig, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, virtualPMdtToelichtingBalansBancairVorderingenMeervoudigVorigePeriode)

        dtVorig = ds.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig
        sIDArray = "SubordinatedLoansNonCurrentSpecification;SubordinatedLoansCurrentSpecification;BankOverdraftsNonCurrentSpecification;BankOverdraftsCurrentSpecification;PayablesShareholdersParticipatingInterestsNonCurrentSpecification;PayablesGroupCompaniesNonCurrentSpecification;OtherLongTermPayablesSpecification;PayablesShareholdersParticipatingInterestsSpecification;PayablesGroupCompaniesCurrentSpecification;OtherPaybalesCurrentSpecification".Split(";"c)
        KopieerMeervoudigeRijenVorigJaar(sIDArray, dtVorig, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudigVorigePeriode)

        dtVorig = ds.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig
        sIDArray = "BusinessPremisesWithSoilSpecification;AircraftsSpecification;ShipsSpecification".Split(";"c)
        KopieerMeervoudigeRijenVorigJaar(sIDArray, dtVorig, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudigVorigePeriode)

        dtVorig = ds.virtualPMdtToelichtingBalansMeervoudig
        sIDArray = "SecuritiesRegisterBoundGoodsSpecification;SecuritiesNotRegisterBoundGoodsSpecification;RentContractsSpecification;ContractsOperatingLeaseSpecification".Split(";"c)
        ' No previous-period table is passed, so these rows are added to the current table only.
        KopieerMeervoudigeRijenVorigJaar(sIDArray, dtVorig, virtualPMdtToelichtingBalansMeervoudig)

        ' The selection ID and table are assigned before ZetTotalenToelichtingBalans, so it runs
        ' with the rent contracts selection.
        sToelichtingBalansMeervoudigID = "RentContractsSpecification"
        currentID = sToelichtingBalansMeervoudigID
        currentDataTable = virtualPMdtToelichtingBalansMeervoudig
        ZetTotalenToelichtingBalans()
    End Sub

    ''' <summary>
    ''' Kopieert de rijen met de opgegeven ID's uit de DataTable van vorig jaar naar de huidige DataTable(s)
    ''' </summary>
    ''' <param name="dtHuidig">De geselecteerde huidige periode DataTable</param>
    ''' <param name="dtVorig">De DataTable uit de rapportage van vorig jaar</param>
    ''' <remarks></remarks>
    Private Sub KopieerMeervoudigeRijenVorigJaar(ByVal sIdArray As String(), ByVal dtVorig As DataTable, ByVal dtHuidig As DataTable, Optional dtHuidigVorigePeriode As DataTable = Nothing)
        ' Each ID is looked up in last year's table; every matching row becomes one new row in
        ' dtHuidig and, when given, one in dtHuidigVorigePeriode. There is no check for existing
        ' rows, so running the import again appends the same rows again.
        For i As Integer = 0 To sIdArray.Length - 1
            Dim sId As String = sIdArray(i).ToString
            Dim results() As DataRow = dtVorig.Select("ID='" & sId & "'")
            For Each result As DataRow In results
                Dim rowHuidig As DataRow = dtHuidig.NewRow

                ' Each copied row gets a new GUID, and the previous-period copy gets its own
                ' second GUID, so no two rows share a key.
                Dim sGuid As String = Guid.NewGuid.ToString

                Dim rowHuidigVorigePeriode As DataRow = Nothing
                Dim sGuidVorigePeriode As String = ""
                If dtHuidigVorigePeriode IsNot Nothing Then
                    rowHuidigVorigePeriode = dtHuidigVorigePeriode.NewRow
                    sGuidVorigePeriode = Guid.NewGuid.ToString
                End If

                ' The rename happens after Select, so the filter uses last year's name and only
                ' the stored ID changes. Example: rows found under "OtherReceivablesSpecification"
                ' are stored as "OtherReceivablesCurrentSpecification", which
                ' HaalAfwijkendeStartEnEindIndex maps to 2 to 8. Once renamed, sId keeps the new
                ' name for the ID's remaining rows.
                If sId = "OtherFinancialFixedAssetsSpecification" Then
                    sId = "OtherFinancialFixedAssetsNonCurrentSpecification"
                ElseIf sId = "OtherReceivablesSpecification" Then
                    sId = "OtherReceivablesCurrentSpecification"
                ElseIf sId = "OtherLongTermPayablesSpecification" Then
                    sId = "OtherPayablesNonCurrentSpecification"
                ElseIf sId = "PayablesShareholdersParticipatingInterestsSpecification" Then
                    sId = "PayablesShareholdersParticipatingInterestsCurrentSpecification"
                ElseIf sId = "OtherPaybalesCurrentSpecification" Then
                    sId = "OtherPayablesCurrentSpecification"
                End If

                rowHuidig("ID") = sId
                rowHuidig("GUID") = sGuid
                If dtHuidigVorigePeriode IsNot Nothing Then
                    rowHuidigVorigePeriode("ID") = sId
                    rowHuidigVorigePeriode("GUID") = sGuidVorigePeriode
                End If

                ' Values are matched by column name, not position; source columns missing in a
                ' target table are dropped, and target columns absent in the source keep their
                ' default values.
                For iKolom As Integer = 0 To dtVorig.Columns.Count - 1
                    Dim sColumnName As String = dtVorig.Columns(iKolom).ColumnName
                    ' ID and GUID are skipped because they were set above and must not be
                    ' overwritten with last year's values.
                    If sColumnName <> "ID" And sColumnName <> "GUID" And sColumnName <> "" Then
                        If sColumnName = "" Then
                            sColumnName = ""
                        ElseIf sColumnName = "" Then
                            sColumnName = ""
                        End If
                        ' Every value is copied as text, and a DBNull becomes an empty string.
                        ' Assigning it to a typed column relies on DataRow conversion, and a
                        ' conversion failure throws to the caller.
                        Dim sValue As String = result.Item(iKolom).ToString
                        If dtHuidig.Columns.Contains(sColumnName) Then
                            rowHuidig(sColumnName) = sValue
                        End If
                        If dtHuidigVorigePeriode IsNot Nothing Then
                            If dtHuidigVorigePeriode.Columns.Contains(sColumnName) Then
                                rowHuidigVorigePeriode(sColumnName) = sValue
                            End If
                        End If
                    End If
                Next
                ' Rows are added only after every column is filled, so a row that throws halfway
                ' is never added.
                dtHuidig.Rows.Add(rowHuidig)
                If dtHuidigVorigePeriode IsNot Nothing Then
                    dtHuidigVorigePeriode.Rows.Add(rowHuidigVorigePeriode)
                End If
            Next
        Next
    End Sub

#End Region ' Importeren

End Class
End Namespace
