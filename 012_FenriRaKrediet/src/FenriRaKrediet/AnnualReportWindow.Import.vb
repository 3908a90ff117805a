' Fills the annual report window's fields from the practice database and from the in-memory
' krediet tables. ImportRecordEnOfTordeLix is the driver: it shows a progress box, optionally runs
' the fixed-data imports in sequence, runs the financial import only when the relevant year and
' period pair is non-zero, and then applies legal-form visibility. Each record import reads an
' ODBC reader built from SQL supplied by PMfuncties and writes straight into the window's controls
' or virtual tables. CheckGrondslagenCode and HaalKvknummer read the first row of
' virtualPMdtKrediet, while HaalAfwijkendeStartEnEindIndex maps specification ids to index ranges.
Imports System.Windows.Input
Imports FenriRaKrediet.PMmisc
Imports BRANODEX.Configuration
Imports BRANODEX.Services

Namespace FenriRaKrediet
Partial Public Class AnnualReportWindow
    Inherits System.Windows.Window

#Region "Variables"
#End Region

#Region "Form events"

#End Region

#Region "Import balans"
    ''' <summary>
    ''' Returns False only for the two listed codes, and only when the matching flag in the first
    ''' krediet row converts to False; every other code returns True without touching the table.
    ''' Example: the goodwill code with GrondslagenGoodwillMeerDan5Jaar False gives False, and the
    ''' same code with the flag True gives True.
    ''' </summary>
    Private Function CheckGrondslagenCode(sCode As String) As Boolean

        If sCode = "GoodwillAmortisationPeriodExceedingRebuttableAssumption" Or sCode = "DepreciationTangibleAssetsAmortisationIntangibleAssetsRandomDisclosure" Then
            ' The row is fetched only inside this branch, so codes outside the two listed ones
            ' never need virtualPMdtKrediet to contain a row.
            Dim drFileData As DataRow = virtualPMdtKrediet.Rows(0)

            If sCode = "GoodwillAmortisationPeriodExceedingRebuttableAssumption" Then
                If Not CBool(drFileData("GrondslagenGoodwillMeerDan5Jaar")) Then
                    Return False
                End If
            End If

            If sCode = "DepreciationTangibleAssetsAmortisationIntangibleAssetsRandomDisclosure" Then
                If Not CBool(drFileData("GrondslagenMvaWilleKeurigeAfschrijving")) Then
                    Return False
                End If
            End If
        End If

        Return True

    End Function


    ''' <summary>
    ''' Any exception, such as an empty table or a missing column, is turned into an empty string,
    ''' so callers cannot tell a missing number from an empty one.
    ''' </summary>
    Private Function HaalKvknummer() As String

        Try
            Return virtualPMdtKrediet.Rows(0)("AlgemeenKvknummer").ToString
        Catch ex As Exception
            Return ""
        End Try

    End Function


    ''' <summary>
    ''' Reports the index range for a specification id through the ByRef pair and returns True; for
    ''' an unknown id it returns False and leaves both ByRef values exactly as the caller passed
    ''' them. Example: "RentContractsSpecification" sets 17 and 20 and returns True. Several ids
    ''' share a range, and ranges on the two sheets restart at low numbers, so a range is meaningful
    ''' only together with its id.
    ''' </summary>
    Private Function HaalAfwijkendeStartEnEindIndex(sId As String, ByRef iStartIndex As Integer, ByRef iEindIndex As Integer) As Boolean

        Dim bReturnValue As Boolean = True

        Select Case sId
            'Blad Toelichting op de balans
            Case "ChangeAccountingPoliciesSpecification"
                iStartIndex = 2 : iEindIndex = 4
            Case "ParticipatingInterestsDisclosureSpecification"
                iStartIndex = 2 : iEindIndex = 10
            Case "EquityBusinessNaturalPersonSpecification"
                iStartIndex = 11 : iEindIndex = 12
            Case "SecuritiesRegisterBoundGoodsSpecification"
                iStartIndex = 13 : iEindIndex = 15
            Case "SecuritiesNotRegisterBoundGoodsSpecification"
                iStartIndex = 16 : iEindIndex = 16
            Case "RentContractsSpecification"
                iStartIndex = 17 : iEindIndex = 20
            Case "ContractsOperatingLeaseSpecification"
                iStartIndex = 21 : iEindIndex = 24
            Case "ContingentAssetsSpecification"
                iStartIndex = 25 : iEindIndex = 27
            'Blad Toelichting op de winst-enverliesrekening
            Case "OperationSpecification"
                iStartIndex = 2 : iEindIndex = 4
            Case "ManagingDirectorsSpecification"
                iStartIndex = 2 : iEindIndex = 4
            Case "PartnersSpecification"
                iStartIndex = 5 : iEindIndex = 6
            Case "SupervisoryDirectorsSpecification"
                iStartIndex = 7 : iEindIndex = 8
            Case "SubsequentEventsPresentation"
                iStartIndex = 2 : iEindIndex = 3
            Case "ProvisionsArticlesAssociationSpecialGoverningControlStructureNaturalPersonPresentation"
                iStartIndex = 4 : iEindIndex = 6
            Case "ProvisionsArticlesAssociationSpecialGoverningControlStructurePresentation"
                iStartIndex = 4 : iEindIndex = 7
            Case "ProfitCertificatesSimilarRightsPresentation"
                iStartIndex = 8 : iEindIndex = 9
            Case "BranchOfficesPresentation"
                iStartIndex = 10 : iEindIndex = 12
            Case "BusinessPremisesWithSoilSpecification"
                iStartIndex = 2 : iEindIndex = 8
            ' Both ids in this Case get the same range, 2 to 6.
            Case "AircraftsSpecification", "ShipsSpecification"
                iStartIndex = 2 : iEindIndex = 6
            ' All six receivable ids in this Case share the range 2 to 8.
            Case "ReceivablesShareholdersParticipatingInterestsNonCurrentSpecification", "ReceivablesGroupCompaniesNonCurrentSpecification", "OtherFinancialFixedAssetsSpecification", "ReceivablesShareholdersParticipatingInterestsCurrentSpecification", "ReceivablesGroupCompaniesCurrentSpecification", "OtherReceivablesSpecification"
                iStartIndex = 2 : iEindIndex = 8
            Case "SubordinatedLoansNonCurrentSpecification", "SubordinatedLoansCurrentSpecification"
                iStartIndex = 2 : iEindIndex = 11
            Case "BankOverdraftsNonCurrentSpecification", "BankOverdraftsCurrentSpecification"
                iStartIndex = 3 : iEindIndex = 12
            Case "PayablesShareholdersParticipatingInterestsNonCurrentSpecification", "PayablesGroupCompaniesNonCurrentSpecification", "OtherLongTermPayablesSpecification", "PayablesShareholdersParticipatingInterestsSpecification", "PayablesGroupCompaniesCurrentSpecification", "OtherPaybalesCurrentSpecification"
                iStartIndex = 2 : iEindIndex = 9
            ' No assignment happens here, so the caller's start and end values stay as they were.
            Case Else
                bReturnValue = False
        End Select

        Return bReturnValue

    End Function


    ''' <summary>
    ''' Runs the fixed-data imports unless bAlleenTordeLix is True, then the financial import when
    ''' the period data allows it. The wait cursor and progress box stay up throughout and are
    ''' cleared at the end.
    ''' </summary>
    Private Sub ImportRecordEnOfTordeLix(Optional bAlleenTordeLix As Boolean = False)

        Mouse.OverrideCursor = Cursors.Wait
        Dim frmMsg As New frmMsgBox

        ' The flag changes only the wording of the progress text, not which steps run here.
        If bAlleenTordeLix Then
            frmMsg.txtProcedureInfo.Text = "De applicatie importeert beschikbare financiële data. Een ogenblik geduld s.v.p."
        Else
            frmMsg.txtProcedureInfo.Text = "De applicatie importeert beschikbare vaste en financiële data. Een ogenblik geduld s.v.p."
        End If

        frmMsg.txtMsg.Text = "Voorbereiden..."
        frmMsg.Show()
        ' DoEvents after each text change lets the progress box repaint before the import work
        ' blocks the UI thread.
        PMmisc.DoEvents()

        If Not bAlleenTordeLix Then

            frmMsg.txtMsg.Text = "Importeren van vaste gegevens..."
            PMmisc.DoEvents()
            ' The fixed-data imports run in this order: general data, accounting principles,
            ' balance notes, other notes, other data.
            ImportRecordAlgemeen()
            ImportRecordGrondslagen()
            ImportRecordToelichtingBalans()
            ImportRecordOverigeToelichtingen()
            ImportRecordOverigeGegevens()

        End If

        ' The current period needs both iTordeLixJaar and iTordeLixPeriode non-zero. With
        ' bVorigePeriode set, the previous-period pair is checked instead. Either zero skips the
        ' financial import.
        If (Not bVorigePeriode And iTordeLixJaar <> 0 And iTordeLixPeriode <> 0) Or (bVorigePeriode And iTordeLixJaarVorig <> 0 And iTordeLixPeriodeVorig <> 0) Then
            '***Laatste balance-jaar en -periode
            frmMsg.txtMsg.Text = "Importeren van financiële gegevens..."
            PMmisc.DoEvents()
            ' Resets bGecontroleerd and re-enables both grids before the balance and
            ' profit-and-loss import fills them.
            bGecontroleerd = False : grdBalans.IsEnabled = True : grdWenv.IsEnabled = True
            ImportTordeLixBalansWenV()
        End If

        ' Runs on both paths, after every import step and before the progress box closes.
        ZichtbaarheidRechtsvorm()
        frmMsg.Close()
        Mouse.OverrideCursor = Nothing

    End Sub


    ''' <summary>
    ''' Reads the general relation record and spreads it over the general-data controls. Local
    ''' values collected in the loop are used afterwards for the addresses, compiler, business
    ''' activity, legal form and approval dates. If the reader returns several rows, the last row's
    ''' values win. An exception in the loop is swallowed, which leaves the controls filled up to
    ''' the failing column.
    ''' </summary>
    Private Sub ImportRecordAlgemeen()

        Dim iRelID As Integer = iActieveRelatieID
        Dim sSql = PMfuncties.HaalSqlImportRecordAlgemeen(iRelID)
        Dim oRead As Odbc.OdbcDataReader = PMdb.GetReader(sSql)

        Dim sLegalForm As String = "", sCompiler As String = "", sBusinessActivity As String = "", bRappSubAVA As Boolean = False, sRappSubDatumVerg As String = ""

        Try
            While oRead.Read

                txtNamebusiness.Text = oRead("BedrijfsNaam").ToString.Trim
                txtStatutoryNameEntity.Text = oRead("BedrijfsNaam").ToString.Trim

                'Datum oprichting
                Try
                    ' An empty or unparseable founding date clears the picker instead of aborting
                    ' the whole record.
                    Dim dStartDate As Date = Convert.ToDateTime(oRead("DatumOpgericht").ToString)
                    txtDateEstablishmentEntity.SelectedDate = dStartDate
                Catch ex As Exception
                    txtDateEstablishmentEntity.SelectedDate = Nothing
                End Try

                txtAlgemeenKvknummer.Text = oRead("Kvknummer").ToString.Trim

                'Vóór of ná winstverdeling
                If oRead("KeuzeWinstverdelingVoor").ToString.Trim = "" OrElse Not CBool(oRead("KeuzeWinstverdelingVoor").ToString) Then cmbBalanceSheetBeforeAfterAppropriationResults.Text = "Na" Else cmbBalanceSheetBeforeAfterAppropriationResults.Text = "Voor"

                'Bedrijfsactiviteit
                sBusinessActivity = oRead("Bedrijfsactiviteit").ToString.Trim

                'Opgemaakt door
                txtNameIntermediary.Text = oRead("Entiteit").ToString.Trim
                txtDomicileIntermediary.Text = oRead("EntiteitPlaats").ToString.Trim
                txtTelephoneNumberIntermediary.Text = oRead("EntiteitTelefoonNummer").ToString.Trim
                sCompiler = oRead("Samensteller").ToString.Trim

                txtGroupStructureUltimateParentName.Text = oRead("Groepsnaam").ToString.Trim
                sLegalForm = oRead("Rechtsvorm").ToString.Trim
                ' An empty value short-circuits to False before CBool, so an empty column never
                ' reaches the conversion.
                bRappSubAVA = oRead("chkRappSubAVA").ToString.Trim <> "" AndAlso CBool(oRead("chkRappSubAVA").ToString)
                sRappSubDatumVerg = oRead("txtRappSubDatumVerg").ToString

                txtSBICode.Text = oRead("SbiCode").ToString
                txtSquareMeterSalesSurface.Text = oRead("Verkoopoppervlakte").ToString
                txtNumberLocations.Text = oRead("AantalVerkooplocaties").ToString
            End While
        Catch ex As Exception

        End Try

        ' The reader is closed here whether or not the loop threw, because the catch above
        ' swallows the exception.
        oRead.Close()


        'Nederlands adres
        Dim sStreetName As String = "", sHouseNumber As String = "", sHouseNumberAddition As String = "", sPostalCode As String = ""
        Dim sCity As String = "", sDescriptionLocation As String = "", sNameRegion As String = "", sCountryname As String = ""
        Dim bAbroad As Boolean = False
        ' The bAbroad value returned by HaalAdres decides whether the foreign or the domestic
        ' block of controls is filled. The domestic block always gets "Netherlands" as country,
        ' whatever sCountryname holds.
        If PMfuncties.HaalAdres(PMdb, iRelID, 1, sStreetName, sHouseNumber, sHouseNumberAddition, sPostalCode,
                                sCity, sDescriptionLocation, sNameRegion, sCountryname, bAbroad, "", False) Then
            If bAbroad Then
                'Buitenlands adres
                txtStreetNameAbroad.Text = sStreetName
                txtHouseNumberAbroad.Text = sHouseNumber
                txtHouseNumberAdditionAbroad.Text = sHouseNumberAddition
                txtPostalCodeAbroad.Text = sPostalCode
                txtPlaceOfResidenceAbroad.Text = sCity
                txtDescriptionLocationAbroad.Text = sDescriptionLocation
                txtCountryNameISO_Abroad.Text = sCountryname
            Else
                'Bezoekadres
                txtStreetNameNL.Text = sStreetName
                txtHouseNumberNL.Text = sHouseNumber
                txtHouseNumberAdditionNL.Text = sHouseNumberAddition
                txtPostalCodeNL.Text = sPostalCode
                txtPlaceOfResidenceNL.Text = sCity
                txtDescriptionLocationNL.Text = sDescriptionLocation
                txtNameRegionNL.Text = sNameRegion
                txtCountryNameISO_NL.Text = "Netherlands"
            End If
        End If

        'Statutair adres Nederland
        If PMfuncties.HaalAdres(PMdb, iRelID, 4, sStreetName, sHouseNumber, sHouseNumberAddition, sPostalCode,
                                sCity, sDescriptionLocation, sNameRegion, sCountryname, bAbroad, "", False) Then
            ' These are the same ByRef variables as the first address call. Here they carry the
            ' statutory address values only when the second HaalAdres returns True.
            txtStreetNameNL_Stat.Text = sStreetName
            txtHouseNumberNL_Stat.Text = sHouseNumber
            txtHouseNumberAdditionNL_Stat.Text = sHouseNumberAddition
            txtPostalCodeNL_Stat.Text = sPostalCode
            txtPlaceOfResidenceNL_Stat.Text = sCity
            txtDescriptionLocationNL_Stat.Text = sDescriptionLocation
            txtNameRegionNL_Stat.Text = sNameRegion
            ' The Dutch name "Nederland" is mapped to "Netherlands"; any other country name passes
            ' through unchanged.
            txtCountryNameISO_NL_Stat.Text = IIf(sCountryname = "Nederland", "Netherlands", sCountryname)
        End If

        ' When the record has no compiler, the name of the staff member for the current
        ' Application.PersoonID is used instead.
        If sCompiler = "" Then sCompiler = PMdb.GetValue("NaamPersoneel", "tblPersoneelEigen", "PersoonID=" & Application.PersoonID, "")
        txtNameCompiler.Text = sCompiler.Trim

        ' The financial period is always a full calendar year of iRapportageJaar: for reporting
        ' year Y it runs from 1 January Y to 31 December Y.
        Dim dBegin As Date = New Date(iRapportageJaar, 1, 1)
        Dim dEnd As Date = New Date(iRapportageJaar, 12, 31)

        txtStartDateForFinancialPeriod.SelectedDate = dBegin
        txtEndDateForFinancialPeriod.SelectedDate = dEnd
        txtDocumentCreationDate.SelectedDate = Today
        cmbFinancialStatementType.SelectedIndex = 0

        ' Each call with a non-empty business activity adds a new row with a fresh GUID under
        ' sToelichtingWenvMeervoudigID. Existing rows are not checked, so importing again adds
        ' another row.
        If sBusinessActivity <> "" Then
            'Bedrijfsactiviteit opvoeren in grdWenv-meervoudig (facturatietoelichting)
            Dim drNew As DataRow = virtualPMdtToelichtingWenvMeervoudig.NewRow
            Dim sGuid As String = System.Guid.NewGuid.ToString
            drNew.Item("GUID") = sGuid
            drNew.Item("ID") = sToelichtingWenvMeervoudigID
            drNew.Item("NameOperation") = sBusinessActivity
            virtualPMdtToelichtingWenvMeervoudig.Rows.Add(drNew)
        End If

        'Rechtsvorm
        cmbLegalForm.Text = PMfuncties.HaalRechtsvormUitStringVoorComboLegalForm(sLegalForm)

        'Rapport van goedkeuring en aanbieding db PM.
        If (sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap") AndAlso (bRappSubAVA And sRappSubDatumVerg <> "") Then
            ' Reached only when sActieveRechtsvorm is one of the two listed legal forms, the flag
            ' is set and the date text is non-empty. It checks sActieveRechtsvorm, not the combo
            ' value assigned just above. One parsed date fills both the adoption and the approval
            ' picker, and a parse failure clears both.
            Try
                Dim dDatumVast As Date = Convert.ToDateTime(sRappSubDatumVerg)
                txtDocumentAdoptionDate.SelectedDate = dDatumVast
                txtDocumentApprovalDate.SelectedDate = dDatumVast
            Catch ex As Exception
                txtDocumentAdoptionDate.SelectedDate = Nothing
                txtDocumentApprovalDate.SelectedDate = Nothing
            End Try
        End If

    End Sub


    ''' <summary>
    ''' Loads the accounting-principle texts into the principle fields. It first asks for record
    ''' type 2 and falls back to type 1 when that query returns no rows. Because iJrID starts at 2,
    ''' the fallback check depends only on whether rows exist.
    ''' </summary>
    Private Sub ImportRecordGrondslagen()

        Dim iEntAdmID As Integer = iActieveRelatieID
        Dim iJrID As Integer = 2, sSql = PMfuncties.HaalSqlImportRecordGrondslagen(iEntAdmID, iJrID)
        Dim oRead As Odbc.OdbcDataReader = PMdb.GetReader(sSql)

        ' The first reader is closed before it is replaced, so only one reader stays open.
        If iJrID = 2 And Not oRead.HasRows Then
            'Geen controledocument van vorig jaar gevonden. Alleen testrecord nieuw jaar
            oRead.Close() : iJrID = 1 : sSql = PMfuncties.HaalSqlImportRecordGrondslagen(iEntAdmID, iJrID) : oRead = PMdb.GetReader(sSql)
        End If

        Try
            While oRead.Read

                txtGeneralPolicies.Text = oRead("Algemeen_Tekst").ToString                           '1 Algemene grondslagen
                txtForeignCurrencyTranslationPolicy.Text = oRead("Valuta-omrekeninggrondslagen_Tekst").ToString     '5 Vreemde valuta  
                ' Assets and equity-and-liabilities policies both come from the same column; see
                ' the assignment further down.
                txtAssetsPolicy.Text = oRead("Tallano en passiva_Tekst").ToString

                txtIntangibleAssetsAmortisationMethods.Text = oRead("Afschrijvingskosten_Tekst").ToString             '8 Afschrijvingskosten
                txtGoodwillAmortisationMethods.Text = oRead("Goodwill_Tekst").ToString
                ' Intangible amortisation and tangible depreciation methods are both filled from
                ' the same "Afschrijvingskosten_Tekst" column.
                txtPropertyPlantEquipmentDepreciationMethods.Text = oRead("Afschrijvingskosten_Tekst").ToString

                txtReceivablesPolicy.Text = oRead("Vorderingen korte termijn_Tekst").ToString
                txtSecuritiesPolicy.Text = oRead("Effecten_Tekst").ToString
                txtCashAndCashEquivalentsPolicy.Text = oRead("Liquide middelen_Tekst").ToString
                txtEquityAndLiabilitiesPolicy.Text = oRead("Tallano en passiva_Tekst").ToString
                txtLiabilitiesNonCurrentPolicy.Text = oRead("Langlopende schulden_Tekst").ToString
                txtLiabilitiesCurrentPolicy.Text = oRead("Kortlopende schulden_Tekst").ToString

                ' The parts are joined with spaces, one pass of double-space collapsing is
                ' applied, and the result is trimmed, so an empty part leaves no stray space.
                ' Example: "" & " " & "B" gives " B", which trims to "B".
                Dim sGrondslagen As String = oRead("Netto omzet_Tekst").ToString & " " & oRead("Overige bedrijfsopbrengsten_Tekst").ToString
                sGrondslagen = sGrondslagen.Replace("  ", " ") : sGrondslagen = sGrondslagen.Trim
                txtRevenueRecognitionPolicy.Text = sGrondslagen

                ' With an empty middle part, "A" & " " & "" & " " & "C" gives "A  C", which the
                ' Replace turns into "A C".
                Dim sGrondslagenBr As String = oRead("Mutatie onderhanden werk_Tekst").ToString & " " & oRead("Kostprijs van de omzet_Tekst").ToString & " " & oRead("Kostprijs van de omzet_Tekst2").ToString
                sGrondslagenBr = sGrondslagenBr.Replace("  ", " ") : sGrondslagenBr = sGrondslagenBr.Trim
                txtGrossMarginPolicy.Text = sGrondslagenBr

                txtShareInResultsSubsidiariesParticipatingInterestsPolicy.Text = oRead("Te consolideren deelnemingen _Tekst").ToString
                txtExtraordinaryItemsPolicy.Text = oRead("Buitengewone baten en buitengewone lasten_Tekst").ToString

            End While
        Catch ex As Exception

        End Try

        ' Closing here releases whichever reader is current, the first one or the fallback.
        oRead.Close()

    End Sub


    ''' <summary>
    ''' Fills the balance-note disclosures for the active relation, then hands over to
    ''' ImportDeelnemingen; nothing is filled when no relation is active.
    ''' </summary>
    Private Sub ImportRecordToelichtingBalans()

        If iActieveRelatieID = 0 Then Exit Sub

        Dim iEntAdmID As Integer = iActieveRelatieID

        '1. Borgstelling en garantieverplichting
        txtContingentLiabilitiesDisclosure.Text = PMfuncties.HaalNibovOfStatutaireBepalingen(PMdb, iEntAdmID, False)

        '2. Kapitaal en reserves: Aandelenkapitaal
        Dim sAandelenKapitaal As String = PMdb.GetValue("txtNominaal", "tblAandelenkapitaal", "RelatieID= " & iEntAdmID, "")
        ' The share-capital text is trimmed before display.
        txtShareCapitalDisclosure.Text = sAandelenKapitaal.Trim

        ' Participating interests are imported last, after both text disclosures are set.
        ImportDeelnemingen()

    End Sub

#End Region

End Class
End Namespace
