' Holds the import logic of the credit-report window and the checks that decide whether a field
' code applies. The Check functions read flags from the first row of virtualPMdtKrediet or
' virtualPMdtAlgemeen and return False for codes that do not apply. HaalAfwijkendeStartEnEindIndex
' maps a specification ID to a fixed pair of indexes. ImportRecordEnOfTordeLix runs the import in
' a fixed order while a frmMsgBox shows progress: fixed data, financial data, visibility updates,
' grondslagen and toelichtingen, and finally an optional prior-year import. The prior-year import
' reads stored XML and copies specification rows into the window's virtualPMdt tables through
' KopieerMeervoudigeRijenVorigJaar.
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Controls.Primitives
Imports System.Windows.Input
Imports System.Xml.Serialization
Imports BRANODEX
Imports BRANODEX.Services

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow3
    Inherits System.Windows.Window

    ''' <summary>
    ''' Used only to fetch the prior year's stored report XML from tblXbrlRapportage.
    ''' </summary>
    Private _dataBase As BRANODEX.DataBase

    ''' <summary>
    ''' Set together with currentID at the end of the prior-year import, pointing at
    ''' virtualPMdtToelichtingBalansMeervoudig.
    ''' </summary>
    Private currentDataTable As DataTable

    ''' <summary>
    ''' Both grids are enabled whenever the financial import runs.
    ''' </summary>
    Friend WithEvents grdBalans As System.Windows.Controls.Grid
    Friend WithEvents grdWenv As System.Windows.Controls.Grid


    ''' <summary>
    ''' Returns False when an address code belongs to an address variant that the current flags
    ''' exclude, otherwise True. It reads three booleans from the first row of virtualPMdtKrediet,
    ''' so that table must hold a row and the columns must convert to Boolean. The three checks are
    ''' independent and any one can reject a code. For example, with AlgemeenPostbusAdres False and
    ''' AlgemeenBuitenlandsAdres True, "POBoxNumberAbroad" is rejected by the second check even
    ''' though the address is abroad. With both flags True, "PostalCodeAbroad" passes all checks and
    ''' returns True.
    ''' </summary>
    Private Function CheckAdresCode(ByVal sCode As String) As Boolean


        Dim po_nlDataRow As DataRow
        po_nlDataRow = virtualPMdtKrediet.Rows(0)
        Dim po_nl As Boolean = po_nlDataRow("AlgemeenPostbusAdres")
        Dim po_nlADJ As Boolean = po_nlDataRow("AlgemeenPostbusAdres_Stat")
        Dim po_abroad As Boolean = po_nlDataRow("AlgemeenBuitenlandsAdres")


        ' The _Stat codes follow only the _Stat flag: a PO box hides the street-style _Stat codes,
        ' and no PO box hides the PO box _Stat code.
        If po_nlADJ Then
            If sCode = "DescriptionLocationNL_Stat" Or sCode = "StreetNameNL_Stat" Or sCode = "HouseNumberNL_Stat" Or sCode = "HouseNumberAdditionNL_Stat" Then
                Return False
            End If
        Else
            If sCode = "POBoxNumberNL_Stat" Then
                Return False
            End If
        End If


        ' A PO box hides the street and house-number codes of both the NL and the Abroad variants.
        ' Without a PO box, both PO box codes are hidden.
        If po_nl Then
            If sCode = "DescriptionLocationNL" Or sCode = "StreetNameNL" Or sCode = "HouseNumberNL" Or sCode = "HouseNumberAdditionNL" Then
                Return False
            ElseIf sCode = "DescriptionLocationAbroad" Or sCode = "StreetNameAbroad" Or sCode = "HouseNumberAbroad" Or sCode = "HouseNumberAdditionAbroad" Then
                Return False
            End If
        Else
            If sCode = "POBoxNumberNL" Then
                Return False
            ElseIf sCode = "POBoxNumberAbroad" Then
                Return False
            End If
        End If


        ' The abroad flag hides every code of the other country group, including postal code,
        ' place, region and country name.
        If po_abroad Then
            If sCode = "StreetNameNL" Or sCode = "HouseNumberNL" Or
                      sCode = "HouseNumberAdditionNL" Or sCode = "PostalCodeNL" Or
                      sCode = "PlaceOfResidenceNL" Or sCode = "NameRegionNL" Or sCode = "POBoxNumberNL" Or
                      sCode = "DescriptionLocationNL" Or sCode = "CountryNameISO_NL" Then
                Return False
            End If
        Else
            If sCode = "StreetNameAbroad" Or sCode = "HouseNumberAbroad" Or
                    sCode = "HouseNumberAdditionAbroad" Or
                    sCode = "PostalCodeAbroad" Or sCode = "PlaceOfResidenceAbroad" Or
                    sCode = "NameRegionAbroad" Or sCode = "POBoxNumberAbroad" Or
                    sCode = "DescriptionLocationAbroad" Or sCode = "CountryNameISO_Abroad" Then
                Return False
            End If
        End If

        ' Reached only when no rule rejected the code, so any code not named above is always
        ' accepted.
        Return True
    End Function

    ''' <summary>
    ''' The adoption date applies only when DocumentAdoptionStatus is True. The two reason codes
    ''' apply only when FinancialPeriodDifferentThanAnnualStatus is True. A column is read only for
    ''' its own code, so other codes never touch virtualPMdtAlgemeen.
    ''' </summary>
    Private Function CheckVastgesteldEnAfwijkendePeriodeCode(ByVal sCode As String) As Boolean
        If sCode = "DocumentAdoptionDate" Then
            Dim booVastgesteld As Boolean = virtualPMdtAlgemeen.Rows(0).Item("DocumentAdoptionStatus")
            If booVastgesteld = False Then
                Return False
            End If

        ElseIf sCode = "FinancialPeriodDifferentThanAnnualReason" Or
             sCode = "FinancialPeriodDifferentThanAnnualImpactComparatives" Then
            Dim booAfwijkendeBoekjaar As Boolean = virtualPMdtAlgemeen.Rows(0).Item("FinancialPeriodDifferentThanAnnualStatus")
            If booAfwijkendeBoekjaar = False Then
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Fixed exclusion list: only these two codes return False, independent of any data.
    ''' </summary>
    Private Function CheckToelichtingBalansMeervoudigCode(ByVal sCode As String) As Boolean
        If sCode = "nlcd_FirstName" Or
           sCode = "nlcd_DateOfBirth" Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Fixed exclusion list of five codes, independent of any data.
    ''' </summary>
    Private Function CheckOverigeToelichtingenMeervoudigCode(ByVal sCode As String) As Boolean
        If sCode = "IsCommissaris" Or
           sCode = "IsVoormaligBestuurderOfCommissaris" Or
           sCode = "IsLening" Or
           sCode = "IsVoorschot" Or
           sCode = "IsGarantie" Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Any exception, for example an empty table or a missing column, yields an empty string
    ''' instead of a number. A DBNull value also converts to an empty string through ToString.
    ''' </summary>
    Private Function HaalKvknummer() As String
        Try
            Return Me.virtualPMdtAlgemeen.Rows(0)("bankcd_RegistrationChamberOfCommerce").ToString
        Catch ex As Exception
            Return ""
        End Try

    End Function

    ''' <summary>
    ''' Returns True and sets the two ByRef indexes for a known specification ID. For an unknown ID
    ''' it returns False and leaves both arguments unchanged. For example,
    ''' "RentContractsSpecification" gives 25 and 29. Several IDs share one range, such as all eight
    ''' receivable specifications giving 3 and 10. Matching is on the exact string.
    ''' </summary>
    Private Function HaalAfwijkendeStartEnEindIndex(ByVal sId As String, ByRef iStartIndex As Integer, ByRef iEindIndex As Integer) As Boolean

        Dim bRecordIsImported As Boolean = True
        Select Case sId
            Case "ParticipatingInterestsSpecification" : iStartIndex = 5 : iEindIndex = 16
            Case "EquityBusinessNaturalPersonSpecification" : iStartIndex = 17 : iEindIndex = 20
            Case "SecuritiesRegisterBoundGoodsSpecification" : iStartIndex = 21 : iEindIndex = 23
            Case "SecuritiesNotRegisterBoundGoodsSpecification" : iStartIndex = 24 : iEindIndex = 24
            Case "RentContractsSpecification" : iStartIndex = 25 : iEindIndex = 29
            Case "ContractsOperatingLeaseSpecification" : iStartIndex = 30 : iEindIndex = 35
            Case "ConsolidationFullyIncludedSpecification" : iStartIndex = 3 : iEindIndex = 9
            Case "ConsolidationPartiallyIncludedSpecification" : iStartIndex = 5 : iEindIndex = 9
            Case "NonConsolidationSubsidiaryWithoutCorporateRightsSpecification" : iStartIndex = 5 : iEindIndex = 13
            Case "NonConsolidationInterestAtNetAssetValueSpecification" : iStartIndex = 5 : iEindIndex = 13
            Case "NonConsolidationInterestNotIncludedInOtherCategoriesSpecification" : iStartIndex = 5 : iEindIndex = 13
            Case "ChangeAccountingPoliciesSpecification" : iStartIndex = 3 : iEindIndex = 3
            Case "OperationSpecification" : iStartIndex = 3 : iEindIndex = 5
            Case "DirectorsSupervisoryDirectorsSpecification" : iStartIndex = 3 : iEindIndex = 9
            Case "PartnersSpecification" : iStartIndex = 3 : iEindIndex = 5
            Case "LoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification" : iStartIndex = 8 : iEindIndex = 18
            Case "BusinessPremisesWithSoilSpecification" : iStartIndex = 3 : iEindIndex = 9
            Case "AircraftsSpecification", "ShipsSpecification" : iStartIndex = 3 : iEindIndex = 7
            Case "ReceivablesShareholdersParticipatingInterestsNoncurrentSpecification", "ReceivablesGroupCompaniesNoncurrentSpecification",
                    "ReceivablesOtherRelatedPartiesNoncurrentSpecification",
                    "FinancialFixedAssetsOtherNoncurrentSpecification", "ReceivablesShareholdersParticipatingInterestsCurrentSpecification",
                    "ReceivablesGroupCompaniesCurrentSpecification", "ReceivablesOtherRelatedPartiesCurrentSpecification",
                    "ReceivablesOtherCurrentSpecification"
                iStartIndex = 3 : iEindIndex = 10
            Case "SubordinatedLoansNoncurrentSpecification", "SubordinatedLoansCurrentSpecification",
                    "BankOverdraftsNoncurrentSpecification", "BankOverdraftsCurrentSpecification"
                iStartIndex = 3 : iEindIndex = 14
            Case "PayablesShareholdersParticipatingInterestsNoncurrentSpecification",
                    "PayablesGroupCompaniesNoncurrentSpecification", "PayablesOtherPartiesNoncurrentSpecification",
                    "PayablesOtherNoncurrentSpecification", "PayablesShareholdersParticipatingInterestsCurrentSpecification",
                    "PayablesGroupCompaniesCurrentSpecification", "PayablesOtherRelatedPartiesCurrentSpecification",
                    "PayablesOtherCurrentSpecification"
                iStartIndex = 3 : iEindIndex = 12

            Case Else
                ' Unknown IDs are reported as not imported.
                bRecordIsImported = False
        End Select

        Return bRecordIsImported

    End Function

    ''' <summary>
    ''' With bAlleenTordeLix, only the financial data is imported. The fixed data, the
    ''' grondslagen and toelichtingen, and the previous-year question are all skipped.
    ''' </summary>
    Private Sub ImportRecordEnOfTordeLix(Optional ByVal bAlleenTordeLix As Boolean = False)
        ' The wait cursor and progress window stay up until the end of the sub, except while the
        ' prior-year question is asked. DoEvents is called after each text change, before the next
        ' import step starts.
        Mouse.OverrideCursor = Cursors.Wait
        Dim frmMsg As New frmMsgBox
        If bAlleenTordeLix Then
            frmMsg.txtProcedureInfo.Text = "De applicatie importeert beschikbare financiële data. Een ogenblik geduld s.v.p."
        Else
            frmMsg.txtProcedureInfo.Text = "De applicatie importeert beschikbare vaste en financiële data. Een ogenblik geduld s.v.p."
        End If

        frmMsg.txtMsg.Text = "Voorbereiden..."
        frmMsg.Show()
        PMmisc.DoEvents()


        ' Fixed data (general, balance notes, other notes and other data) is skipped when only
        ' financial data is requested.
        If bAlleenTordeLix = False Then
            'Importeren van vaste gegevens
            frmMsg.txtMsg.Text = "Importeren van vaste gegevens..."
            PMmisc.DoEvents()
            ImportRecordAlgemeen()
            ImportRecordToelichtingBalans()
            ImportRecordOverigeToelichtingen()

            'In Kredietrapporatge overige gegevens van kredietinstelling toegevoegd....en gescheiden tabellen samengevoegd in algemeen.
            ImportRecordOverigeGegevens()
        End If

        'Importeren van financiele gegevens
        If bVorigePeriode = False And iTordeLixJaar <> 0 And iTordeLixPeriode <> 0 Or bVorigePeriode = True And iTordeLixJaarVorig <> 0 And iTordeLixPeriodeVorig <> 0 Then
            ' Reached when the period in use has both a year and a period set: the previous-period
            ' pair when bVorigePeriode is True, otherwise the current pair. And binds tighter than
            ' Or here. For example, bVorigePeriode False with a nonzero iTordeLixJaar but
            ' iTordeLixPeriode 0 skips the financial import. bGecontroleerd is reset before new
            ' figures come in.
            frmMsg.txtMsg.Text = "Importeren van financiële gegevens..."
            PMmisc.DoEvents()
            bGecontroleerd = False
            grdBalans.IsEnabled = True
            grdWenv.IsEnabled = True
            ImportTordeLixBalansWenV()
        End If

        'Zichbaarheid gegevens op basis van ingevoerde informatie 
        ZichtbaarheidRechtsvorm()
        ' Visibility is recalculated in both modes, after the financial import and before
        ' grondslagen and toelichtingen are imported.
        ZichtbaarheidJaarrekeningType()
        ZichtbaarheidGrondslagType()

        ' Grondslagen and toelichtingen are imported only in the full mode, after the visibility
        ' updates.
        If bAlleenTordeLix = False Then
            'Importeren van grondslagen en toelichtingen
            frmMsg.txtMsg.Text = "Importeren van grondslagen en toelichtingen..."
            PMmisc.DoEvents()
            ImportRecordGrondslagen(False)
            ImportRecordToelichtingen(True, True, False)

        End If


        Dim sXMLVorigJaar As String
        ' The prior-year offer needs the full mode and a nonzero relation ID.
        If bAlleenTordeLix = False And pub_iRelatieID <> 0 Then
            'Uitvragen van de bancaire gegevens tbv. de specificaties
            Try
                ' Looks up the Data column for the same message type and relation, with Jaar one
                ' less than iRapportageJaar. Single quotes in sBerichtsoort are doubled inside the
                ' SQL literal. An empty string comes back when no row is found, and then nothing
                ' is asked.
                sXMLVorigJaar = _dataBase.GetValue("Data", "tblXbrlRapportage", "BerichtSoort='" & Replace(sBerichtsoort, "'", "''") & "'AND RelatieID=" & pub_iRelatieID & " AND Jaar=" & iRapportageJaar - 1, "")
                If sXMLVorigJaar <> "" Then

                    ' The wait cursor and progress window are removed so the question can be
                    ' answered. Both are restored only if the user answers Yes.
                    Mouse.OverrideCursor = Nothing
                    frmMsg.Hide()

                    If PMmisc.Question("Vorig jaar heeft u voor dezelfde klant ook een kredietrapportage opgesteld. U heeft de mogelijkheid om o.a. de bancaire toelichtingen te importeren uit de kredietrapportage van vorig jaar." & Environment.NewLine & Environment.NewLine & "De gegevens betreffen de specificaties van vorderingen, schulden, registergoederen, zekerheden, huur- en pachtcontracten, operationele leasecontracten en leningen, garanties en voorschotten." & Environment.NewLine & Environment.NewLine & "Wenst u deze gegevens over te nemen uit de kredietrapportage van vorig jaar?", MessageBoxButton.YesNo, Me) = MessageBoxResult.Yes Then
                        Mouse.OverrideCursor = Cursors.Wait
                        frmMsg.txtMsg.Text = "Importeren van diverse specificaties van vorig kaar..."
                        frmMsg.Show()
                        PMmisc.DoEvents()
                        ImportBancaireToelichtingVorigJaar(sXMLVorigJaar)
                    End If

                End If

            Catch ex As Exception
                ' Any failure in the lookup, the question or the copy is reported with its
                ' message, and the sub still continues to its close.
                Mouse.OverrideCursor = Nothing
                frmMsg.Hide()
                PMmisc.Information("Het importeren van de gegevens van vorig jaar is niet volledig uitgevoerd. Controleer de specificaties." & Environment.NewLine & Environment.NewLine & ex.Message, Me)

            End Try

        End If

        ' Closes the progress window and clears the cursor on every path that reaches the end.
        frmMsg.Close()
        Mouse.OverrideCursor = Nothing
    End Sub


    ''' <summary>
    ''' Parses the prior-year XML into a new DataSetKredietrapportage2011. Then, for each group of
    ''' specification IDs, it calls KopieerMeervoudigeRijenVorigJaar with the prior-year source
    ''' table and two target-table arguments, either of which may be Nothing. It ends by making the
    ''' rent contracts specification current and recalculating the balance-note totals.
    ''' </summary>
    Private Sub ImportBancaireToelichtingVorigJaar(ByVal sXMLVorigJaar As String)
        Dim DataSetVorigeXML As New DataSetKredietrapportage2011
        Dim sr = New StringReader(sXMLVorigJaar)

        ' IgnoreSchema skips any inline schema and reads the data into the typed dataset's
        ' existing tables. Data that matches none of those tables is discarded.
        DataSetVorigeXML.ReadXml(sr, XmlReadMode.IgnoreSchema)

        'Deel 2
        Dim dtVirtualToelichtingBalans As DataTable = DataSetVorigeXML.virtualPMdtToelichtingBalansMeervoudig
        Dim sIDArray() As String = {"ParticipatingInterestsDisclosureSpecification", "ConsolidationFullyIncludedSpecification",
                                    "ConsolidationPartiallyIncludedSpecification",
                                    "NonConsolidationSubsidiaryWithoutCorporateRightsSpecification",
                                    "NonConsolidationInterestAtNetAssetValueSpecification",
                                    "NonConsolidationInterestNotIncludedInOtherCategoriesSpecification"}


        ' Here the target is passed only as the fourth argument, with Nothing as the third.
        KopieerMeervoudigeRijenVorigJaar(sIDArray, dtVirtualToelichtingBalans, Nothing, Me.virtualPMdtToelichtingBalansMeervoudig)

        Dim dtVirtualToelichtingBalansBancairVorderingen As DataTable = DataSetVorigeXML.virtualPMdtToelichtingBalansBancairVorderingenMeervoudig
        Dim sIDArrayVorderingen() As String = {"ReceivablesShareholdersParticipatingInterestsNonCurrentSpecification",
                                               "ReceivablesGroupCompaniesNonCurrentSpecification",
                                               "ReceivablesOtherRelatedPartiesNonCurrentSpecification",
                                               "OtherFinancialFixedAssetsNonCurrentSpecification",
                                               "ReceivablesShareholdersParticipatingInterestsCurrentSpecification",
                                               "ReceivablesGroupCompaniesCurrentSpecification",
                                               "ReceivablesOtherRelatedPartiesCurrentSpecification",
                                               "OtherReceivablesCurrentSpecification"}

        ' The banking receivable, payable and registered-goods groups pass the same current table
        ' as both the third and the fourth argument.
        KopieerMeervoudigeRijenVorigJaar(sIDArrayVorderingen, dtVirtualToelichtingBalansBancairVorderingen, Me.virtualPMdtToelichtingBalansBancairVorderingenMeervoudig, Me.virtualPMdtToelichtingBalansBancairVorderingenMeervoudig)

        Dim dtVirtualToelichtingBalansBancairVerplichtingen As DataTable = DataSetVorigeXML.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig
        Dim sIDArrayVerplichtingen() As String = {"SubordinatedLoansNonCurrentSpecification",
                                                  "SubordinatedLoansCurrentSpecification",
                                                  "BankOverdraftsNonCurrentSpecification",
                                                  "BankOverdraftsCurrentSpecification",
                                                  "PayablesShareholdersParticipatingInterestsNonCurrentSpecification",
                                                  "PayablesGroupCompaniesNonCurrentSpecification",
                                                  "PayablesOtherRelatedPartiesNonCurrentSpecification",
                                                  "OtherPayablesNonCurrentSpecification",
                                                  "PayablesShareholdersParticipatingInterestsCurrentSpecification",
                                                  "PayablesGroupCompaniesCurrentSpecification",
                                                  "PayablesOtherRelatedPartiesCurrentSpecification",
                                                  "OtherPayablesCurrentSpecification"}

        KopieerMeervoudigeRijenVorigJaar(sIDArrayVerplichtingen, dtVirtualToelichtingBalansBancairVerplichtingen, Me.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig, Me.virtualPMdtToelichtingBalansBancairVerplichtingenMeervoudig)


        Dim dtVirtualToelichtingBalansBancairRegistergoederen As DataTable = DataSetVorigeXML.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig
        Dim sIDArrayRegistergoederen() As String = {"BusinessPremisesWithSoilSpecification",
                                                    "AircraftsSpecification",
                                                     "ShipsSpecification"
                                                   }

        KopieerMeervoudigeRijenVorigJaar(sIDArrayRegistergoederen, dtVirtualToelichtingBalansBancairRegistergoederen, Me.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig, Me.virtualPMdtToelichtingBalansBancairRegistergoederenMeervoudig)

        ' The same prior-year table as the first group is read again, this time for the
        ' securities, rent and lease specifications.
        Dim dtVirtualToelichtingBalansRest As DataTable = DataSetVorigeXML.virtualPMdtToelichtingBalansMeervoudig
        Dim sIDArrayRest() As String = {"SecuritiesRegisterBoundGoodsSpecification", "SecuritiesNotRegisterBoundGoodsSpecification",
                                        "RentContractsSpecification", "ContractsOperatingLeaseSpecification"
                                       }

        ' Here the target is passed only as the third argument, with Nothing as the fourth.
        KopieerMeervoudigeRijenVorigJaar(sIDArrayRest, dtVirtualToelichtingBalansRest, virtualPMdtToelichtingBalansMeervoudig, Nothing)

        Dim dtVirtualOverigeToelichtingen As DataTable = DataSetVorigeXML.virtualPMdtOverigeToelichtingenMeervoudig
        Dim sIDArrayOverigeToelichtingen() As String = {"LoansAdvancesGuaranteesOnBehalfOfDirectorsSpecification"}

        ' The loans, advances and guarantees rows go into the other-notes table, again as the
        ' third argument only.
        KopieerMeervoudigeRijenVorigJaar(sIDArrayOverigeToelichtingen, dtVirtualOverigeToelichtingen, Me.virtualPMdtOverigeToelichtingenMeervoudig, Nothing)

        ' After copying, the rent contracts specification becomes the current ID and table before
        ' the totals are recalculated.
        sToelichtingBalansMeervoudigID = "RentContractsSpecification"
        currentID = sToelichtingBalansMeervoudigID
        currentDataTable = virtualPMdtToelichtingBalansMeervoudig

        ZetTotalenToelichtingBalans()


    End Sub


End Class
End Namespace
