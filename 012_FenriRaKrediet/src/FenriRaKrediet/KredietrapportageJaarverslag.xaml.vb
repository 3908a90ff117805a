' Loads the data for a credit report window in this partial class and decides which input codes
' apply to the current case. The check functions read the first row of the shared general or
' credit tables and return False for address, date and period codes that do not fit the flags
' stored there. ImportRecordEnOfTordeLix runs the whole import: fixed data, then financial data,
' then visibility, then bases and notes. It may then offer to take last year's specifications from
' the previous report's stored XML. That XML goes through ImportBancaireToelichtingVorigJaar,
' which uses KopieerMeervoudigeRijenVorigJaar to copy rows into the current tables.
Imports System.Windows
Imports System.Windows.Input

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow
    Inherits System.Windows.Window

    ' Tabellen

    ' Korte naam voor de specificatie-ID van de Overige voorzieningen of Overige schulden

    ' Toelichtingen meervoudig vervangen

    Private Function CheckAdresCode(sCode As String) As Boolean
        ' Returns False when an address code does not fit the stored address kind, and True
        ' otherwise. For example, with a P.O. box in the Netherlands, "StreetNameNL" gives False
        ' in the first block. "PostalCodeNL" passes both blocks and gives True.
        Dim bAdres As Boolean

        Dim bPostbus As Boolean
        Dim bBuitenland As Boolean

        ' Needs at least one row in virtualPMdtKrediet, and both flag columns must hold values
        ' that convert to Boolean. Otherwise the conversion or the row access throws.
        Dim rowAlgemeen As DataRow = virtualPMdtKrediet.Rows.Item(0)
        bPostbus = rowAlgemeen("AlgemeenPostbusAdres")
        bBuitenland = rowAlgemeen("AlgemeenBuitenlandsAdres")

        ' With a P.O. box, street-level fields of both countries are dropped. Without one, the
        ' P.O. box numbers of both countries are dropped.
        If bPostbus Then
            If sCode = "DescriptionLocationNL" Or
               sCode = "StreetNameNL" Or
               sCode = "HouseNumberNL" Or
               sCode = "HouseNumberAdditionNL" Then

                bAdres = False
                Return bAdres
            ElseIf sCode = "DescriptionLocationAbroad" Or
                   sCode = "StreetNameAbroad" Or
                   sCode = "HouseNumberAbroad" Or
                   sCode = "HouseNumberAdditionAbroad" Then

                bAdres = False
                Return bAdres
            End If
        Else
            If sCode = "POBoxNumberNL" Then
                bAdres = False
                Return bAdres
            ElseIf sCode = "POBoxNumberAbroad" Then
                bAdres = False
                Return bAdres
            End If
        End If

        ' A foreign address drops every NL field, and a domestic one drops every Abroad field. A
        ' code such as "StreetNameNL" with a foreign P.O. box is already rejected by the first
        ' block.
        If bBuitenland Then
            If sCode = "StreetNameNL" Or
               sCode = "HouseNumberNL" Or
               sCode = "HouseNumberAdditionNL" Or
               sCode = "PostalCodeNL" Or
               sCode = "PlaceOfResidenceNL" Or
               sCode = "NameRegionNL" Or
               sCode = "POBoxNumberNL" Or
               sCode = "DescriptionLocationNL" Or
               sCode = "CountryNameNL" Then

                bAdres = False
                Return bAdres
            End If
        Else
            If sCode = "StreetNameAbroad" Or
               sCode = "HouseNumberAbroad" Or
               sCode = "HouseNumberAdditionAbroad" Or
               sCode = "PostalCodeAbroad" Or
               sCode = "PlaceOfResidenceAbroad" Or
               sCode = "NameRegionAbroad" Or
               sCode = "POBoxNumberAbroad" Or
               sCode = "DescriptionLocationAbroad" Or
               sCode = "CountryNameAbroad" Then

                bAdres = False
                Return bAdres
            End If
        End If

        bAdres = True
        Return bAdres

    End Function

    ''' <summary>
    ''' Hides a date or reason field when the status flag it belongs to is off in the first row of
    ''' virtualPMdtAlgemeen. Every other code gives True.
    ''' </summary>
    Private Function CheckVastgesteldEnAfwijkendePeriodeCode(sCode As String) As Boolean
        Dim bCheck As Boolean

        If sCode = "DocumentAdoptionDate" Then
            ' Only "DocumentAdoptionDate" depends on the adoption status. When the status is False
            ' the date does not apply, so the code gives False.
            If Not CBool(virtualPMdtAlgemeen.Rows(0)("DocumentAdoptionStatus")) Then
                bCheck = False
                Return bCheck
            End If
        ElseIf sCode = "FinancialReportingPeriodDifferentThanAnnualReason" Or
               sCode = "FinancialReportingPeriodDifferentThanAnnualImpactComparatives" Then

            ' Both codes depend on the same flag. When the period is not different from a normal
            ' year, the reason and the impact on comparatives give False.
            If Not CBool(virtualPMdtAlgemeen.Rows(0)("FinancialReportingPeriodDifferentThanAnnualStatus")) Then
                bCheck = False
                Return bCheck
            End If
        End If

        bCheck = True
        Return bCheck
    End Function

    ''' <summary>
    ''' Leaves the owner's first name and date of birth out of the multiple balance notes. Every
    ''' other code is kept.
    ''' </summary>
    Private Function CheckToelichtingBalansMeervoudigCode(sCode As String) As Boolean
        Dim bCheck As Boolean

        ' Persoonlijke gegevens van eigenaar
        If sCode = "nlcd_FirstName" Or
           sCode = "nlcd_DateOfBirth" Then

            bCheck = False
            Return bCheck
        End If

        bCheck = True
        Return bCheck
    End Function

    Private Function CheckToelichtingWenvMeervoudigCode(sCode As String,
                                                        bBetreftVorigePeriodeMaarInHuidige As Boolean) As Boolean
        ' The result depends on the period flag. For example, "TurnoverOperationVorigePeriode"
        ' gives True only when bBetreftVorigePeriodeMaarInHuidige is True, and "TurnoverOperation"
        ' only when it is False. Codes in neither list always give True.
        If sCode = "TurnoverOperationVorigePeriode" Or
           sCode = "CostPriceTurnoverOperationVorigePeriode" Or
           sCode = "PurchaseCostsOperationVorigePeriode" Or
           sCode = "WagesSalariesSocialSecurityChargesOperationVorigePeriode" Or
           sCode = "OtherOperatingExpensesOperationVorigePeriode" Then

            Return bBetreftVorigePeriodeMaarInHuidige

        ElseIf sCode = "TurnoverOperation" Or
               sCode = "CostPriceTurnoverOperation" Or
               sCode = "PurchaseCostsOperation" Or
               sCode = "WagesSalariesSocialSecurityChargesOperation" Or
               sCode = "OtherOperatingExpensesOperation" Then

            Return Not bBetreftVorigePeriodeMaarInHuidige

        End If

        Return True
    End Function

    ''' <summary>
    ''' Reads the chamber of commerce number from the first general row. Any exception, such as no
    ''' row or no column, gives an empty string instead.
    ''' </summary>
    Private Function HaalKvknummer() As String
        Try
            Return virtualPMdtAlgemeen.Rows(0)("venjbw2i_ChamberOfCommerceRegistrationNumber").ToString
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Maps a specification ID to a fixed start and end index through the ByRef parameters. For an
    ''' unknown ID it returns False and leaves both parameters as the caller passed them. Several
    ''' IDs share one range, for example "AircraftsSpecification" and "ShipsSpecification" both give
    ''' 3 and 7.
    ''' </summary>
    Private Function HaalAfwijkendeStartEnEindIndex(sId As String, ByRef iStartIndex As Integer, ByRef iEindIndex As Integer) As Boolean
        Dim bSuccess As Boolean = True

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

            Case "AircraftsSpecification",
                "ShipsSpecification"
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
                bSuccess = False
        End Select

        Return bSuccess

    End Function

    ''' <summary>
    ''' With bAlleenTordeLix only financial data is imported: fixed data, bases and the
    ''' previous-year offer are skipped. Visibility is recalculated in both cases.
    ''' </summary>
    Private Sub ImportRecordEnOfTordeLix(Optional bAlleenTordeLix As Boolean = False)
        ' A new accountancy object is built on PMdb each time this runs, and the imports below use
        ' it.
        PMacc = New BRANODEX.Accountancy(PMdb)

        ' The wait cursor overrides all windows until it is set back to Nothing at the end, or
        ' before the question about last year.
        Mouse.OverrideCursor = Cursors.Wait

        Dim MsgBox As New frmMsgBox
        If bAlleenTordeLix Then
            MsgBox.txtProcedureInfo.Text = "De applicatie importeert beschikbare financiële data. Een ogenblik geduld s.v.p."
        Else
            MsgBox.txtProcedureInfo.Text = "De applicatie importeert beschikbare vaste en financiële data. Een ogenblik geduld s.v.p."
        End If
        MsgBox.txtMsg.Text = "Voorbereiden..."
        MsgBox.Show()
        ' DoEvents lets the progress window paint its text before the long import steps run on the
        ' same thread.
        PMmisc.DoEvents()

        If Not bAlleenTordeLix Then

            MsgBox.txtMsg.Text = "Importeren van vaste gegevens..."
            PMmisc.DoEvents()

            ' Algemeen
            ImportRecordAlgemeen()

            ' Toelichtingen
            ImportRecordToelichtingBalans()
            ImportRecordOverigeToelichtingen()
            ImportRecordOverigeGegevens()
            ImportRecordToelichtingenAlgemeen()
        End If

        ' In Visual Basic And binds tighter than Or, so this reads as: current period with a year
        ' and period set, or previous period with its own year and period set. If the needed pair
        ' holds a zero, no financial data is imported.
        If Not bVorigePeriode And iTordeLixJaar <> 0 And iTordeLixPeriode <> 0 Or
           bVorigePeriode And iTordeLixJaarVorig <> 0 And iTordeLixPeriodeVorig <> 0 Then

            MsgBox.txtMsg.Text = "Importeren van financiële gegevens..."
            PMmisc.DoEvents()

            ' The check state is reset and both grids are enabled before new balance and
            ' profit-and-loss figures come in.
            bGecontroleerd = False
            grdBalans.IsEnabled = True
            grdWenv.IsEnabled = True

            ImportTordeLixBalansWenV()
            ImportTordeLixPriveOpnamesEnStortingen()
        End If

        ' Zichtbaarheid
        ZichtbaarheidRechtsvorm()
        ' Visibility is recalculated in both modes. It runs after the financial import and before
        ' the bases and notes import below.
        ZichtbaarheidJaarrekeningType()
        ZichtbaarheidGrondslagType()

        If Not bAlleenTordeLix Then

            MsgBox.txtMsg.Text = "Importeren van grondslagen en toelichtingen..."
            PMmisc.DoEvents()

            ImportRecordGrondslagen(False)
            ' Runs only for a full import, like the fixed data steps above.
            ImportRecordToelichtingenBalansWenv(True, True, False)
        End If

        ' Import bancaire toelichtingen uit kredietrapportage vorig jaar
        If Not bAlleenTordeLix And pub_iRelatieID <> Nothing Then
            Try
                ' Single quotes in the message type are doubled before the value goes into the
                ' filter. The filter asks for the Data column of the row with the same message
                ' type and relation whose year is one less than iRapportageJaar. The empty last
                ' argument means an empty result when no row is found.
                Dim sXMLBancaireToelichtingVorigJaar As String = PMdb.GetValue("Data", "tblXbrlRapportage", "BerichtSoort='" & Replace(sBerichtsoort, "'", "''") & "'AND RelatieID=" & pub_iRelatieID & " AND Jaar=" & iRapportageJaar - 1, "")

                If sXMLBancaireToelichtingVorigJaar <> "" Then

                    ' The wait cursor and progress window are removed so the user can answer the
                    ' yes/no question. They come back only if the answer is Yes.
                    Mouse.OverrideCursor = Nothing
                    MsgBox.Hide()

                    Dim sPopupMessage As String
                    sPopupMessage = "Vorig jaar heeft u voor dezelfde klant ook een kredietrapportage opgesteld. U heeft de mogelijkheid om o.a. de bancaire toelichtingen te importeren uit de kredietrapportage van vorig jaar." & Environment.NewLine & Environment.NewLine &
                                     "De gegevens betreffen de specificaties van vorderingen, schulden, registergoederen, zekerheden, huur- en pachtcontracten, operationele leasecontracten en leningen, garanties en voorschotten." & Environment.NewLine & Environment.NewLine &
                                     "Wenst u deze gegevens over te nemen uit de kredietrapportage van vorig jaar?"

                    If PMmisc.Question(sPopupMessage, MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then

                        Mouse.OverrideCursor = Cursors.Wait

                        MsgBox.txtMsg.Text = "Importeren van diverse specificaties van vorig kaar..."
                        MsgBox.Show()
                        PMmisc.DoEvents()

                        ImportBancaireToelichtingVorigJaar(sXMLBancaireToelichtingVorigJaar)

                    End If
                End If
            Catch ex As Exception
                ' Melden dat de import van vorig jaar niet (volledig) is gelukt
                Mouse.OverrideCursor = Nothing
                ' Any failure while reading or applying last year's XML ends here. The user sees
                ' the exception text and is asked to check the copied specifications. The rows
                ' copied before the failure stay in the tables.
                MsgBox.Hide()
                PMmisc.msgBoxError("Het importeren uit de kredietrapportage van vorig jaar is niet (volledig) gelukt. Controleer de overgenomen specificaties." & Environment.NewLine & Environment.NewLine & ex.Message, "", Me)
            End Try
        End If

        ' The Try above catches failures of the previous-year import, so this point is still
        ' reached and the window and cursor are reset.
        MsgBox.Close()

        Mouse.OverrideCursor = Nothing

    End Sub


    ''' <summary>
    ''' Parses last year's saved report XML into a typed dataset. IgnoreSchema reads only the data
    ''' and drops elements that do not fit the dataset's schema. It fills the previous-period
    ''' controls from the general row, then copies groups of multiple specification rows into the
    ''' current tables. Exceptions, such as CBool on a DBNull status, are not caught here; the
    ''' caller's Try reports them.
    ''' </summary>
    Private Sub ImportBancaireToelichtingVorigJaar(sXMLVorigJaar As String)

        Dim dsVorigJaar As New DataSetKredietrapportage2015
        Dim oStringReader As New IO.StringReader(sXMLVorigJaar)
        dsVorigJaar.ReadXml(oStringReader, XmlReadMode.IgnoreSchema)

        Dim dtVorigJaar As DataTable

        ''' Algemeen

        ' DataTable
        dtVorigJaar = dsVorigJaar.virtualPMdtAlgemeen

        ' Vastgesteld en afwijkende periode
        If dtVorigJaar.Rows.Count <> 0 Then

            ' Only the first general row is used. Each date is set only when it is not DBNull, so
            ' an empty date leaves the control's value as it was.
            Dim rowVorigJaar As DataRow
            rowVorigJaar = dtVorigJaar.Rows(0)

            chkFinancialReportingPeriodDifferentThanAnnualStatusVorigePeriode.IsChecked = CBool(rowVorigJaar("FinancialReportingPeriodDifferentThanAnnualStatus"))

            If rowVorigJaar("StartDateForFinancialPeriod") IsNot DBNull.Value Then
                txtStartDateForFinancialPeriodVorigePeriode.SelectedDate = CDate(rowVorigJaar("StartDateForFinancialPeriod"))
            End If

            If rowVorigJaar("EndDateForFinancialPeriod") IsNot DBNull.Value Then
                txtEndDateForFinancialPeriodVorigePeriode.SelectedDate = CDate(rowVorigJaar("EndDateForFinancialPeriod"))
            End If

            If rowVorigJaar("DocumentCreationDate") IsNot DBNull.Value Then
                txtDocumentCreationDateVorigePeriode.SelectedDate = CDate(rowVorigJaar("DocumentCreationDate"))
            End If

            chkDocumentAdoptionStatusVorigePeriode.IsChecked = CBool(rowVorigJaar("DocumentAdoptionStatus"))

            If rowVorigJaar("DocumentAdoptionDate") IsNot DBNull.Value Then
                txtDocumentAdoptionDateVorigePeriode.SelectedDate = CDate(rowVorigJaar("DocumentAdoptionDate"))
            End If
        End If


        ''' Toelichtingen

        ' DataTable
        dtVorigJaar = dsVorigJaar.virtualPMdtToelichtingBalansMeervoudig

        ' Overige meervoudige specificaties van balans uit vorig jaar kopiëren naar kiezer deel van virtualPMdtToelichtingBalansMeervoudig
        Dim sMeervoudigeSpecificatiesToelichtingBalans() As String =
            "ParticipatingInterestsSpecification;ConsolidationFullyIncludedSpecification;ConsolidationPartiallyIncludedSpecification;NonConsolidationSubsidiaryWithoutCorporateRightsSpecification;NonConsolidationInterestAtNetAssetValueSpecification;NonConsolidationInterestNotIncludedInOtherCategoriesSpecification".Split(";"c)

        ' dtHuidig is Nothing, so these balance specifications are added only as previous-period
        ' rows in virtualPMdtToelichtingBalansMeervoudig.
        KopieerMeervoudigeRijenVorigJaar(sMeervoudigeSpecificatiesToelichtingBalans, dtVorigJaar, Nothing, virtualPMdtToelichtingBalansMeervoudig)

        ' Bancaire toelichtingen

        dtVorigJaar = dsVorigJaar.virtualPMdtToelichtingBalansBancairVorderingenMeervoudig
        Dim sMeervoudigeSpecificatiesToelichtingBancairVorderingen() As String =
            "ReceivablesShareholdersParticipatingInterestsSpecification;ReceivablesGroupCompaniesSpecification;ReceivablesOtherRelatedPartiesSpecification;ReceivablesOtherSpecification".Split(";"c)

        ' The same table is passed as both targets. Each receivables row of last year therefore
        ' becomes two rows, one current and one previous-period, each with its own GUID.
        KopieerMeervoudigeRijenVorigJaar(sMeervoudigeSpecificatiesToelichtingBancairVorderingen, dtVorigJaar, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, virtualPMdtToelichtingBalansBancairVorderingenMeervoudig)


        dtVorigJaar = dsVorigJaar.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig
        Dim sMeervoudigeSpecificatiesToelichtingBancairVerplichtingen() As String =
            "SubordinatedLoansSpecification;BankOverdraftsSpecification;PayablesShareholdersParticipatingInterestsSpecification;PayablesGroupCompaniesSpecification;PayablesOtherPartiesSpecification;PayablesOtherSpecification".Split(";"c)

        ' Payables and loans work the same way: each source row gives a current and a
        ' previous-period copy in the same table.
        KopieerMeervoudigeRijenVorigJaar(sMeervoudigeSpecificatiesToelichtingBancairVerplichtingen, dtVorigJaar, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig)

        dtVorigJaar = dsVorigJaar.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig
        Dim sMeervoudigeSpecificatiesToelichtingBancairRegistergoederen() As String =
            "LandAndBuildingsSpecification;AircraftsSpecification;ShipsSpecification".Split(";"c)

        ' Land, aircraft and ship rows are also copied twice, once for each period.
        KopieerMeervoudigeRijenVorigJaar(sMeervoudigeSpecificatiesToelichtingBancairRegistergoederen, dtVorigJaar, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig)

        dtVorigJaar = dsVorigJaar.virtualPMdtToelichtingBalansMeervoudig
        Dim sMeervoudigeSpecificatiesBancaireToelichtingen() As String =
            "SecuritiesRegisterBoundGoodsSpecification;SecuritiesNotRegisterBoundGoodsSpecification;RentContractsSpecification;ContractsOperatingLeaseSpecification".Split(";"c)

        ' Securities, rent and operating lease specifications are copied only as current-period
        ' rows, because the previous-period target is Nothing.
        KopieerMeervoudigeRijenVorigJaar(sMeervoudigeSpecificatiesBancaireToelichtingen, dtVorigJaar, virtualPMdtToelichtingBalansMeervoudig, Nothing)

        ' Points the shared selection at rent contracts in the balance notes table before the
        ' totals are recalculated.
        sToelichtingBalansMeervoudigID = "RentContractsSpecification"
        currentID = sToelichtingBalansMeervoudigID
        currentDataTable = virtualPMdtToelichtingBalansMeervoudig

        ZetTotalenToelichtingBalans()

    End Sub

    ''' <summary>
    ''' For each ID, copies last year's current-period rows into up to two target tables. Rows go to
    ''' dtHuidig marked as current and to dtHuidigVorigePeriode marked as previous. When both
    ''' targets are Nothing, nothing is added. When both are the same table, each source row adds
    ''' two rows; three matching rows give six.
    ''' </summary>
    Private Sub KopieerMeervoudigeRijenVorigJaar(sIdArray As String(), dtVorig As DataTable,
                                                 Optional dtHuidig As DataTable = Nothing, Optional dtHuidigVorigePeriode As DataTable = Nothing)
        Dim sCurrentID As String

        For i As Integer = 0 To sIdArray.Length - 1

            sCurrentID = sIdArray(i).ToString

            Dim foundRows() As DataRow
            ' The filter takes only rows whose IsVorigePeriode is false, so last year's own
            ' comparative rows are not carried forward. The IDs passed in contain no quotes, so
            ' the filter string stays well formed.
            foundRows = dtVorig.Select("ID='" & sCurrentID & "'" & " AND IsVorigePeriode=0")
            For Each foundRowVorigJaar As DataRow In foundRows

                Dim rowHuidig As DataRow
                Dim sGUID As String = ""
                If dtHuidig IsNot Nothing Then
                    rowHuidig = dtHuidig.NewRow

                    ' Each copy gets a fresh GUID rather than last year's, so copied rows never
                    ' share an identifier with each other or with the source.
                    sGUID = Guid.NewGuid.ToString
                End If

                Dim rowHuidigVorigePeriode As DataRow
                Dim sGUIDVorigePeriode As String = ""
                If dtHuidigVorigePeriode IsNot Nothing Then
                    rowHuidigVorigePeriode = dtHuidigVorigePeriode.NewRow

                    sGUIDVorigePeriode = Guid.NewGuid.ToString
                End If

                If sCurrentID = "" Then
                    sCurrentID = ""
                End If

                If dtHuidig IsNot Nothing Then
                    rowHuidig("ID") = sCurrentID
                    rowHuidig("GUID") = sGUID
                    rowHuidig("IsVorigePeriode") = False
                End If

                If dtHuidigVorigePeriode IsNot Nothing Then
                    rowHuidigVorigePeriode("ID") = sCurrentID
                    rowHuidigVorigePeriode("GUID") = sGUIDVorigePeriode
                    rowHuidigVorigePeriode("IsVorigePeriode") = True
                End If

                ' Columns are matched by name. ID, GUID and IsVorigePeriode are skipped because
                ' they were set above. A source column that the target lacks is dropped, and
                ' target columns missing from the source keep their defaults.
                For j As Integer = 0 To dtVorig.Columns.Count - 1
                    Dim sColumn As String = dtVorig.Columns(j).ColumnName
                    If sColumn <> "ID" And sColumn <> "GUID" And sColumn <> "IsVorigePeriode" Then

                        ' The value is read by position from the source row and written by name to
                        ' the target, so source and target column orders may differ.
                        Dim oValueVorigJaar As Object = foundRowVorigJaar(j)

                        If dtHuidig IsNot Nothing Then
                            If dtHuidig.Columns.Contains(sColumn) Then
                                rowHuidig(sColumn) = oValueVorigJaar
                            End If
                        End If
                        If dtHuidigVorigePeriode IsNot Nothing Then
                            If dtHuidigVorigePeriode.Columns.Contains(sColumn) Then
                                rowHuidigVorigePeriode(sColumn) = oValueVorigJaar
                            End If
                        End If
                    End If ' If column=ID Or ...
                Next

                ' Rows are added only after every column is filled, so each new row enters the
                ' table complete.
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
