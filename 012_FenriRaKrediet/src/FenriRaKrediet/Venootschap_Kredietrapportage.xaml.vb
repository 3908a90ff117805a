' Decides which address and period fields are shown, gives fixed index ranges for each
' specification id, and imports report data into the window. ImportRecordEnOfTordeLix is the entry
' point. It runs the fixed-data imports, then the financial import when a year and period are set,
' then the visibility updates, grounds and notes. After that it can offer to copy last year's bank
' notes from a stored report. ImportBancaireToelichtingVorigJaar reads that stored XML into a
' typed dataset. It copies the header dates and flags into the "VorigePeriode" controls and passes
' the multi-row specification tables to KopieerMeervoudigeRijenVorigJaar. The work shares the
' window's virtualPMdt tables, the mouse cursor override and a single progress window.
Imports BRANODEX
Imports System.IO
Imports System.Windows.Input
Imports System.Windows

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow2
    Inherits System.Windows.Window

    ' Voor pop-up schermen

    ' Toelichtingen in de balans en in de winst- en verliesrekening (bancair richtlijn 271)

    ''' <summary>
    ''' Check - WORKING
    ''' </summary>
    Private Function CheckAdresCode(ByVal sCode As String) As Boolean
        ' The result starts as True and only the listed codes switch it off, so any code not named
        ' in either block counts as visible.
        CheckAdresCode = True

        Dim drow As DataRow
        ' The two flags come from the first row of virtualPMdtKrediet. An empty table throws here
        ' rather than returning a result.
        drow = virtualPMdtKrediet.Rows(0)

        Dim bPostbusadresNL As Boolean = CBool(drow("AlgemeenPostbusAdres"))
        Dim bBuitenlandsAdres As Boolean = CBool(drow("AlgemeenBuitenlandsAdres"))

        ' A Dutch PO box address hides the location, street and house-number fields of both the
        ' Dutch and the foreign address. Without it, both PO box numbers are hidden instead.
        If bPostbusadresNL Then
            If sCode = "DescriptionLocationNL" Or sCode = "StreetNameNL" Or sCode = "HouseNumberNL" Or sCode = "HouseNumberAdditionNL" Then
                Return False
            ElseIf sCode = "DescriptionLocationAbroad" Or sCode = "StreetNameAbroad" Or sCode = "HouseNumberAbroad" Or sCode = "HouseNumberAdditionAbroad" Then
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

        ' This second filter is independent of the first. A foreign address hides every Dutch
        ' field, otherwise every foreign field is hidden. Example: with the PO box flag True and
        ' the foreign flag False, "StreetNameNL" is hidden by the first block, "PostalCodeAbroad"
        ' is hidden by this one, and "POBoxNumberNL" passes both and stays True.
        If bBuitenlandsAdres Then
            If sCode = "StreetNameNL" Or sCode = "HouseNumberNL" Or sCode = "HouseNumberAdditionNL" _
                Or sCode = "PostalCodeNL" Or sCode = "PlaceOfResidenceNL" Or sCode = "NameRegionNL" _
             Or sCode = "POBoxNumberNL" Or sCode = "DescriptionLocationNL" Or sCode = "CountryNameNL" Then
                Return False
            End If
        Else
            If sCode = "StreetNameAbroad" Or sCode = "HouseNumberAbroad" Or sCode = "HouseNumberAdditionAbroad" Or sCode = "PostalCodeAbroad" _
                Or sCode = "PlaceOfResidenceAbroad" Or sCode = "NameRegionAbroad" Or sCode = "POBoxNumberAbroad" Or sCode = "DescriptionLocationAbroad" _
                Or sCode = "CountryNameAbroad" Then

                Return False
            End If
        End If

    End Function

    ''' <summary>
    ''' Check - WORKING
    ''' </summary>
    Private Function CheckVastgesteldEnAfwijkendePeriodeCode(ByVal sCode As String) As Boolean
        ' The default is True. The adoption date is hidden unless the adoption status in the first
        ' general row is set.
        CheckVastgesteldEnAfwijkendePeriodeCode = True
        If sCode = "DocumentAdoptionDate" Then
            If Not CBool(virtualPMdtAlgemeen.Rows(0)("DocumentAdoptionStatus")) Then
                Return False
            End If
        End If

        ' The reason and the impact-on-comparatives fields share a single status flag, so both
        ' appear or disappear together.
        If sCode = "FinancialReportingPeriodDifferentThanAnnualReason" Or sCode = "FinancialReportingPeriodDifferentThanAnnualImpactComparatives" Then
            If Not CBool(virtualPMdtAlgemeen.Rows(0)("FinancialReportingPeriodDifferentThanAnnualStatus")) Then
                Return False
            End If
        End If
    End Function

    ''' <summary>
    ''' Check - WORKING
    ''' </summary>
    Private Function CheckToelichtingBalansMeervoudigCode(ByVal sCode As String) As Boolean
        ' In the multi-row balance notes only the first-name and date-of-birth codes are hidden.
        ' Every other code stays visible.
        CheckToelichtingBalansMeervoudigCode = True

        If sCode = "nlcd_FirstName" Or sCode = "nlcd_DateOfBirth" Then
            Return False
        End If
    End Function

    ''' <summary>
    ''' Check - WORKING
    ''' </summary>
    Private Function CheckToelichtingWenvMeervoudigCode(ByVal sCode As String, ByVal bBetreftVorigePeriodeMaarInHuidige As Boolean) As Boolean

        ' Codes outside both operation groups keep the default True, whatever the flag.
        CheckToelichtingWenvMeervoudigCode = True

        ' The flag chooses one of the two column groups. With True,
        ' "TurnoverOperationVorigePeriode" gives True and "TurnoverOperation" gives False. With
        ' False the results swap, so for one flag value the two groups are never both shown.
        If sCode = "TurnoverOperationVorigePeriode" _
            Or sCode = "CostPriceTurnoverOperationVorigePeriode" _
            Or sCode = "PurchaseCostsOperationVorigePeriode" _
            Or sCode = "WagesSalariesSocialSecurityChargesOperationVorigePeriode" _
            Or sCode = "OtherOperatingExpensesOperationVorigePeriode" Then

            Return bBetreftVorigePeriodeMaarInHuidige

        ElseIf sCode = "TurnoverOperation" _
        Or sCode = "CostPriceTurnoverOperation" _
        Or sCode = "PurchaseCostsOperation" _
        Or sCode = "WagesSalariesSocialSecurityChargesOperation" _
        Or sCode = "OtherOperatingExpensesOperation" Then

            Return Not bBetreftVorigePeriodeMaarInHuidige

        End If

    End Function

#Region "Public"

    ''' <summary>
    ''' Retourneert het kvk nummer dat ingevuld staat bij de venootschap
    ''' </summary>
    Private Function HaalKvknummer() As String
        ' Any failure, for example an empty general table or a missing column, returns an empty
        ' string instead of throwing. A DBNull value also turns into an empty string through
        ' ToString.
        Try
            HaalKvknummer = virtualPMdtAlgemeen.Rows(0)("venjbw2i_ChamberOfCommerceRegistrationNumber").ToString
            Return HaalKvknummer
        Catch ex As Exception
            Return ""
        End Try
    End Function


#End Region


#Region "Verkort Schema"

    ''' <summary>
    ''' INDIEN EEN BEPAALDE ID VAN DE LIJST TABEL VAN OVEREENKOMSTIG SCHEMA DAN ZOU
    ''' WORDEN SELECTEERT, WORDT HIER VERMELD BINNEN WELKE RANGE ER EEN OBJECT MOET GEVONDEN WORDEN
    ''' </summary>
    Private Function HaalAfwijkendeStartEnEindIndex(ByVal sId As String, ByRef iStartIndex As Integer, ByRef iEindIndex As Integer) As Boolean
        ' Listed ids return True and set both ByRef indexes. For example,
        ' "BankOverdraftsSpecification" gives 4 and 15. Several ids share the same range. An
        ' unknown id returns False and leaves both indexes exactly as the caller passed them.
        HaalAfwijkendeStartEnEindIndex = True

        Select Case sId

            'Toelichtingen in de balans en in de winst- en verliesrekening (bancair richtlijn 271)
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
            Case "AircraftsSpecification"
                iStartIndex = 3
                iEindIndex = 7
            Case "ShipsSpecification"
                iStartIndex = 3
                iEindIndex = 7

            Case "ReceivablesShareholdersParticipatingInterestsSpecification",
                 "ReceivablesGroupCompaniesSpecification",
                 "ReceivablesOtherRelatedPartiesSpecification",
                 "ReceivablesOtherSpecification"
                iStartIndex = 3
                iEindIndex = 10
            Case "BankOverdraftsSpecification"
                iStartIndex = 4
                iEindIndex = 15
            Case "PayablesShareholdersParticipatingInterestsSpecification",
                 "PayablesGroupCompaniesSpecification",
                 "PayablesOtherPartiesSpecification"
                iStartIndex = 4
                iEindIndex = 13
            Case "SubordinatedLoansSpecification"
                iStartIndex = 3
                iEindIndex = 15
            Case "PayablesOtherSpecification"
                iStartIndex = 3
                iEindIndex = 13

            Case Else
                Return False
        End Select
    End Function

#End Region


    ''' <summary>
    ''' Cellen van indien alles geimporteerd wordt toelichtingen in naleving methoden, balans, wenv en toelichtingen
    ''' </summary>
    Private Sub ImportRecordEnOfTordeLix(Optional ByVal bAlleenTordeLix As Boolean = False)
        ' A new Accountancy object over _database is created on every call and replaces the
        ' previous one in PMacc.
        PMacc = New Accountancy(_database)

        Mouse.OverrideCursor = Cursors.Wait

        ' A single progress window is reused through the whole import. Its status text changes
        ' before each stage and is followed by PMmisc.DoEvents.
        Dim fm As frmMsgBox = New frmMsgBox
        If bAlleenTordeLix Then
            fm.txtProcedureInfo.Text = "De applicatie importeert beschikbare financiële data. Een ogenblik geduld s.v.p."
        Else
            fm.txtProcedureInfo.Text = "De applicatie importeert beschikbare vaste en financiële data. Een ogenblik geduld s.v.p."
        End If

        fm.txtMsg.Text = "Voorbereiden..."
        fm.Show()
        PMmisc.DoEvents()

        ' Fixed data is imported only on a full import. With bAlleenTordeLix only the financial
        ' part and the visibility updates run.
        If Not bAlleenTordeLix Then

            'Vaste gegevens
            fm.txtMsg.Text = "Importeren van vaste gegevens..."
            PMmisc.DoEvents()

            ' These five fixed-data imports run only on a full import, and always before the
            ' financial data.
            ImportRecordAlgemeen()
            ImportRecordToelichtingBalans()
            ImportRecordOverigeToelichtingen()
            ImportRecordOverigeGegevens()
            ImportRecordToelichtingenAlgemeen()

        End If

        'Financiele gegevens
        'Balansbase en wenvbase per boekjaar importeren

        If (Not bVorigePeriode And (iTordeLixJaar <> 0 And iTordeLixPeriode <> 0) Or _
           (bVorigePeriode And (iTordeLixJaarVorig <> 0 And iTordeLixPeriodeVorig <> 0))) Then

            ' The condition requires both the year and the period to be nonzero. bVorigePeriode
            ' chooses between the previous-period pair and the current pair. If either value in
            ' the chosen pair is zero, the financial import is skipped entirely.
            fm.txtMsg.Text = "Importeren van financiële gegevens..."
            PMmisc.DoEvents()

            bGecontroleerd = False

            'C.R.
            ' 1. grid enabled maken , Is nodig om de collapsMenu-update-code goed
            '    te doen werken.. de toggleheader wordt sinds versie 13.0 (?)
            '    niet meer aangesproken. Blijkbaar wordt die enabled-status nu wel
            '    gecontroleerd
            grdBalans.IsEnabled = True
            grdWenv.IsEnabled = True

            ' The balance and profit-and-loss import runs before the private withdrawals and
            ' deposits. It also runs after both grids have been enabled.
            ImportTordeLixBalansWenV()
            ImportTordeLixPriveOpnamesEnStortingen()


        End If


        'Namen  van rechtsvormen onzichtbaar maken en per relatietype laten zien.

        ZichtbaarheidRechtsvorm()

        ' The visibility updates run on both full and financial-only imports, after any financial
        ' data has been loaded.
        ZichtbaarheidJaarrekeningType()

        ZichtbaarheidGrondslagType()

        ' Toelichtingen balans wenv

        If Not bAlleenTordeLix Then

            fm.txtMsg.Text = "Importeren van grondslagen en toelichtingen..."
            PMmisc.DoEvents()


            ' Grounds and balance/P&L notes are imported only on a full import, and after the
            ' visibility updates.
            ImportRecordGrondslagen(False)
            ImportRecordToelichtingenBalansWenv(True, True, False)
        End If

        '---------------------------------------------
        ' Diverse specificaties importeren van vorig jaar
        '---------------------------------------------
        If Not bAlleenTordeLix And pub_iRelatieID <> Nothing Then
            Try
                ' Looks up the stored report with the same message type and relation for
                ' iRapportageJaar minus one. Single quotes in sBerichtsoort are doubled inside the
                ' SQL literal. The last argument makes an empty string the result when nothing is
                ' found.
                Dim sXmlVorigJaar As String = _database.GetValue("Data", "tblXbrlRapportage", "BerichtSoort='" & Replace(sBerichtsoort, "'", "''") & "'" _
                                                          & "AND RelatieID=" & pub_iRelatieID & " AND Jaar=" & iRapportageJaar - 1, "")
                ' An empty result skips the question and the previous-year import altogether.
                If sXmlVorigJaar <> "" Then

                    'Something is returned 
                    Mouse.OverrideCursor = Nothing
                    ' The cursor and progress window are cleared before the yes/no question is
                    ' asked. They come back only when the user answers Yes.
                    fm.Hide()

                    'CR 
                    ' accepteren het risico dat samengevoegde delen van vorige 
                    ' en huidige schemas niet overeenkomen. Bij niet bestaan
                    ' van velden of tabellen wordt in desl.xml deze gewoon genegeerd 
                    ' en loopt het goed af.

                    If PMmisc.Question("Vorig jaar heeft u voor dezelfde klant ook een kredietrapportage opgesteld. U heeft de mogelijkheid om o.a. de bancaire toelichtingen te importeren uit de kredietrapportage van vorig jaar." & Environment.NewLine & Environment.NewLine _
                                               & "De gegevens betreffen de specificaties van vorderingen, schulden, registergoederen, zekerheden, huur- en pachtcontracten, operationele leasecontracten en leningen, garanties en voorschotten." _
                                               & Environment.NewLine & Environment.NewLine _
                                               & "Wenst u deze gegevens over te nemen uit de kredietrapportage van vorig jaar?", MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then

                        Mouse.OverrideCursor = Cursors.Wait

                        fm.txtMsg.Text = "Importeren van diverse specificaties van vorig kaar..."
                        fm.Show()
                        PMmisc.DoEvents()

                        ' The previous year's XML is passed on as text and parsed inside the
                        ' called method.
                        ImportBancaireToelichtingVorigJaar(sXmlVorigJaar)
                    End If

                End If
            Catch ex As Exception
                ' An exception from the lookup, the question or the copy shows its message in an
                ' error box. Execution then continues, so the progress window is still closed
                ' below.
                Mouse.OverrideCursor = Nothing
                PMmisc.msgBoxError("Het importeren van de specificaties van vorig jaar is niet (volledig) gelukt." & Environment.NewLine & Environment.NewLine & ex.Message, "", Me)
            End Try
        End If




        '--------------------------------------------------

        fm.Close()
        ' The cursor override is cleared at the end on every path through the routine that does
        ' not throw outside the Try block.
        Mouse.OverrideCursor = Nothing

    End Sub


#Region "Importeren van vorig jaar"


    ''' <summary>
    ''' Reads the previous year's XML into a fresh DatasetKredietrapportage2014. It copies the
    ''' period and adoption header into the "VorigePeriode" controls. It then hands each group of
    ''' specification ids, with their source and target tables, to KopieerMeervoudigeRijenVorigJaar.
    ''' </summary>
    Private Sub ImportBancaireToelichtingVorigJaar(ByVal sXMLVorigJaar As String)


        '------------------------------------------
        ' ophalen tabelrows
        '------------------------------------------

        Dim ds As New DatasetKredietrapportage2014
        Dim strrdr As StringReader
        strrdr = New StringReader(sXMLVorigJaar)

        ' DTD processing is prohibited and no resolver is set. IgnoreSchema skips any inline
        ' schema, so only data matching the typed dataset's tables and columns is loaded.
        ds.ReadXml(System.Xml.XmlReader.Create(strrdr, New System.Xml.XmlReaderSettings With {.DtdProcessing = System.Xml.DtdProcessing.Prohibit, .XmlResolver = Nothing}), XmlReadMode.IgnoreSchema)

        '------------------------------------------
        ' ImportRecordAlgemeen
        '------------------------------------------

        Dim dtAlg As DataTable
        dtAlg = ds.virtualPMdtAlgemeen

        ' The header is copied only when the stored general table has a row. Each date is set only
        ' when it is not DBNull, so a missing date leaves the control's current value. The two
        ' flags are converted with CBool directly.
        If dtAlg.Rows.Count <> 0 Then

            Dim drow As DataRow
            drow = dtAlg.Rows(0)

            chkFinancialReportingPeriodDifferentThanAnnualStatusVorigePeriode.IsChecked = CBool(drow("FinancialReportingPeriodDifferentThanAnnualStatus"))
            If drow("StartDateForFinancialPeriod") IsNot DBNull.Value Then
                txtStartDateForFinancialPeriodVorigePeriode.SelectedDate = CDate(drow("StartDateForFinancialPeriod"))
            End If
            If drow("EndDateForFinancialPeriod") IsNot DBNull.Value Then
                txtEndDateForFinancialPeriodVorigePeriode.SelectedDate = CDate(drow("EndDateForFinancialPeriod"))
            End If
            If drow("DocumentCreationDate") IsNot DBNull.Value Then
                txtDocumentCreationDateVorigePeriode.SelectedDate = CDate(drow("DocumentCreationDate"))
            End If
            chkDocumentAdoptionStatusVorigePeriode.IsChecked = CBool(drow("DocumentAdoptionStatus"))
            If drow("DocumentAdoptionDate") IsNot DBNull.Value Then
                txtDocumentAdoptionDateVorigePeriode.SelectedDate = CDate(drow("DocumentAdoptionDate"))
            End If
        End If

        '--------------------------------
        'Toelichtingen in de balans en in de winst- en verliesrekening (bancair richtlijn 271)
        Dim dt As DataTable

        '------------------------- 
        'ImportRecordToelichtingBalansBancairDeelnemingenMeervoudig
        '-------------------------

        Dim arrId As String()
        dt = ds.virtualPMdtToelichtingBalansMeervoudig

        ' The ids are split on semicolons. This first group of six passes Nothing as the third
        ' argument, while the receivables, payables and registered-goods groups pass the current
        ' table as both the third and fourth argument.
        arrId = "ParticipatingInterestsSpecification;ConsolidationFullyIncludedSpecification;ConsolidationPartiallyIncludedSpecification;NonConsolidationSubsidiaryWithoutCorporateRightsSpecification;NonConsolidationInterestAtNetAssetValueSpecification;NonConsolidationInterestNotIncludedInOtherCategoriesSpecification".Split(";"c)

        KopieerMeervoudigeRijenVorigJaar(arrId, dt, Nothing, virtualPMdtToelichtingBalansMeervoudig)

        '-------------------------
        'ImportRecordToelichtingBalansBancairVorderingenMeervoudig
        '-------------------------

        Dim dt2 As DataTable
        dt2 = ds.virtualPMdtToelichtingBalansBancairVorderingenMeervoudig

        arrId = "ReceivablesShareholdersParticipatingInterestsSpecification;ReceivablesGroupCompaniesSpecification;ReceivablesOtherRelatedPartiesSpecification;ReceivablesOtherSpecification".Split(";"c)

        KopieerMeervoudigeRijenVorigJaar(arrId, dt2, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig)

        '-------------------------
        'ImportRecordToelichtingBalansBancairVerplichtingenMeervoudig
        '-------------------------

        Dim dt3 As DataTable
        dt3 = ds.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig

        arrId = "SubordinatedLoansSpecification;BankOverdraftsSpecification;PayablesShareholdersParticipatingInterestsSpecification;PayablesGroupCompaniesSpecification;PayablesOtherPartiesSpecification;PayablesOtherSpecification".Split(";"c)

        KopieerMeervoudigeRijenVorigJaar(arrId, dt3, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig)

        '-------------------------
        'ImportRecordToelichtingBalansBancairRegistergoederenMeervoudig
        '-------------------------

        Dim dt4 As DataTable
        dt4 = ds.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig

        arrId = "LandAndBuildingsSpecification;AircraftsSpecification;ShipsSpecification".Split(";"c)

        KopieerMeervoudigeRijenVorigJaar(arrId, dt4, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig)


        '-------------------------
        'ImportRecordToelichtingBalansBancairOverigeSpecificatiesMeervoudig
        '-------------------------

        Dim dt5 As DataTable
        ' dt5 is the same source table as dt, the multi-row balance notes, but a different set of
        ' ids is copied from it. For these four ids the fourth argument is Nothing.
        dt5 = ds.virtualPMdtToelichtingBalansMeervoudig

        arrId = "SecuritiesRegisterBoundGoodsSpecification;SecuritiesNotRegisterBoundGoodsSpecification;RentContractsSpecification;ContractsOperatingLeaseSpecification".Split(";"c)

        KopieerMeervoudigeRijenVorigJaar(arrId, dt5, virtualPMdtToelichtingBalansMeervoudig, Nothing)
        ' After the copy the selected id is set to "RentContractsSpecification". currentID and
        ' currentDataTable then point at the multi-row balance table before
        ' ZetTotalenToelichtingBalans recomputes the totals.
        sToelichtingBalansMeervoudigID = "RentContractsSpecification"

        '--------------------------------

        'current datatable bepalen via deze procedure
        currentID = sToelichtingBalansMeervoudigID
        currentDataTable = virtualPMdtToelichtingBalansMeervoudig

        ZetTotalenToelichtingBalans()

    End Sub


#End Region


End Class
End Namespace
