' Fills the controls of a WPF report window from database records of the active relation, which is
' held in iActieveRelatieID and read through the shared _database object. ImportRecordAlgemeen
' copies general company data, two addresses, the compiler name and a calendar-year financial
' period into the form. It also appends a business-activity row to
' virtualPMdtToelichtingWenvMeervoudig. ImportRecordGrondslagen reads accounting-policy texts and
' builds one policy text per balance-sheet or income-statement line from the columns whose amount
' box on the form is non-empty. Each line's text is passed to
' VullenOfLeegmakenToelichtingOfGrondslag, so the amount boxes must already be filled before it
' runs, or most composed texts come out empty.
Imports System.Math
Imports System.Data
Imports System.Data.Odbc
Imports PM.CompositeControl
Imports Microsoft.Win32
Imports PMShared
Imports System.Windows.Controls
Imports PM.PMphrases

Namespace PM_CalnoTec
Partial Public Class CreditReportWindow4
    Inherits System.Windows.Window

    ''' <summary>
    ''' Reads the general record for the active relation and spreads its columns over the
    ''' general-tab controls. Values needed after the reader is closed are held in locals, such as
    ''' activity, compiler, legal form and the adoption flag. The address lookups, period dates and
    ''' activity row are then applied from those locals.
    ''' </summary>
    Private Sub ImportRecordAlgemeen()
        ' A relation ID of 0 means no relation is active. The method then returns before any
        ' query, and every control keeps its current value.
        If Me.iActieveRelatieID = 0 Then
            Exit Sub
        End If
        Dim iRelatieID As Integer = Me.iActieveRelatieID
        Dim sSql As String = PMfuncties.HaalSqlImportRecordAlgemeen(iRelatieID)
        Dim dR As OdbcDataReader = _database.GetReader(sSql)
        ' These defaults ("" and False) are what the later steps use when the query returns no
        ' row.
        Dim sRechtsvorm As String = ""
        Dim sSamensteller As String = ""
        Dim sBedrijfsactiviteit As String = ""
        Dim bDocumentAdoptionStatus As Boolean = False
        Try
            ' If the query returns several rows, each row overwrites the same controls, so the
            ' last row's values remain. With no rows the loop body never runs, but the address,
            ' compiler and period steps below still run.
            While dR.Read
                Me.txtNamebusiness.Text = dR("BedrijfsNaam").ToString.Trim
                ' The same company name fills both the business name and the statutory name field.
                Me.txtStatutoryNameEntity.Text = dR("BedrijfsNaam").ToString.Trim

                Try
                    ' A DBNull value becomes "" through ToString, and Convert.ToDateTime then
                    ' throws. The catch below turns that, or any unparsable text, into an empty
                    ' date picker.
                    Dim dDatumOpgericht As DateTime = Convert.ToDateTime(dR("DatumOpgericht").ToString)
                    CType(Me.txtDateEstablishmentEntity, DatePicker).SelectedDate = dDatumOpgericht
                Catch ex As Exception
                    CType(Me.txtDateEstablishmentEntity, DatePicker).SelectedDate = Nothing
                End Try
                'Kvk-nummer vnl ouderwets blijven halen uit PART4 - PersonalInfo
                Me.txtAlgemeenKvknummer.Text = dR("Kvknummer").ToString.Trim

                ' IsDBNull is tested first, and OrElse stops there, so CBool is never given the
                ' empty text of a null. Null or false gives "Na". A value CBool reads as true,
                ' such as "True" or "1", gives "Voor".
                If IsDBNull(dR("KeuzeWinstverdelingVoor")) OrElse Not CBool(dR("KeuzeWinstverdelingVoor").ToString) Then
                    Me.cmbBalanceSheetBeforeAfterAppropriationResults.Text = "Na"
                Else
                    Me.cmbBalanceSheetBeforeAfterAppropriationResults.Text = "Voor"
                End If
                ' The activity is only kept here. After the loop it becomes a new row in the
                ' multi-explanation table.
                sBedrijfsactiviteit = dR("Bedrijfsactiviteit").ToString.Trim

                'Informatie v.d. intermediair
                Me.txtNameIntermediary.Text = dR("Entiteit").ToString.Trim
                Me.txtDomicileIntermediary.Text = dR("EntiteitPlaats").ToString.Trim
                Me.txtTelephoneNumberIntermediary.Text = dR("EntiteitTelefoonNummer").ToString.Trim

                ' A blank compiler here triggers the staff-name fallback further down.
                sSamensteller = dR("Samensteller").ToString.Trim
                Me.txtGroupStructureUltimateParentName.Text = dR("Groepsnaam").ToString.Trim
                sRechtsvorm = dR("Rechtsvorm").ToString.Trim

                'checkbox die aangeeft of aandeelhouder heeft ingestemd met jaarrekening. De checkbox bevindt zich wederom
                'op tabblad fondsenndotatie -> Algemeen. En wordt dus bij toelichting winst-/verliesverwerking gevuld.
                bDocumentAdoptionStatus = Not IsDBNull(dR("chkRappSubAVA")) AndAlso CBool(dR("chkRappSubAVA").ToString)

                Try
                    ' Same pattern as the establishment date: a null or unparsable adoption date
                    ' leaves the picker empty.
                    Dim dodocumentAdoptieDatum As DateTime = Convert.ToDateTime(dR("txtRappSubDatumVerg").ToString)
                    CType(Me.txtDocumentAdoptionDate, DatePicker).SelectedDate = dodocumentAdoptieDatum
                Catch ex As Exception
                    CType(Me.txtDocumentAdoptionDate, DatePicker).SelectedDate = Nothing
                End Try

                ' These three values are copied without Trim, unlike most fields above.
                Me.txtSbiBusinessCode.Text = dR("SbiCode").ToString
                Me.txtSquareMeterSalesSurface.Text = dR("Verkoopoppervlakte").ToString
                Me.txtNumberLocations.Text = dR("AantalVerkooplocaties").ToString
            End While
        Catch ex As Exception
        End Try
        ' Any exception inside the loop ends reading without a message. Controls filled before the
        ' failing column keep their values, and the reader is still closed here.
        dR.Close()

        ' HaalAdres is given these locals, and the code afterwards reads them as the found
        ' address. The two extra-address values are not used in this method.
        Dim sStreetNameNL As String = ""
        Dim sHouseNumberNL As String = ""
        Dim sHouseNumberAdditionNL As String = ""
        Dim sPostalCodeNL As String = ""
        Dim sPlaceOfResidenceNL As String = ""
        Dim sDescriptionLocationNL As String = ""
        Dim sNameRegionNL As String = ""
        Dim sCountryNameISO As String = ""
        Dim bAbroad As Boolean = False
        Dim sAddressExtra As String = ""
        Dim bAddressExtra As Boolean = False
        ' Address type 1 is looked up first. When HaalAdres returns False, none of the address
        ' controls are touched.
        Dim bResult As Boolean = PMfuncties.HaalAdres(_database, iRelatieID, 1, sStreetNameNL, sHouseNumberNL, sHouseNumberAdditionNL, sPostalCodeNL, sPlaceOfResidenceNL, sDescriptionLocationNL, sNameRegionNL, sCountryNameISO, bAbroad, sAddressExtra, bAddressExtra)
        If bResult Then
            ' A foreign address goes into the Abroad controls. The region name is not copied
            ' there, and the country comes from sCountryNameISO.
            If bAbroad Then
                Me.txtStreetNameAbroad.Text = sStreetNameNL
                Me.txtHouseNumberAbroad.Text = sHouseNumberNL
                Me.txtHouseNumberAdditionAbroad.Text = sHouseNumberAdditionNL
                Me.txtPostalCodeAbroad.Text = sPostalCodeNL
                Me.txtPlaceOfResidenceAbroad.Text = sPlaceOfResidenceNL
                Me.txtDescriptionLocationAbroad.Text = sDescriptionLocationNL
                Me.txtCountryNameISO_Abroad.Text = sCountryNameISO
            Else
                Me.txtStreetNameNL.Text = sStreetNameNL
                Me.txtHouseNumberNL.Text = sHouseNumberNL
                Me.txtHouseNumberAdditionNL.Text = sHouseNumberAdditionNL
                Me.txtPostalCodeNL.Text = sPostalCodeNL
                Me.txtPlaceOfResidenceNL.Text = sPlaceOfResidenceNL
                Me.txtDescriptionLocationNL.Text = sDescriptionLocationNL
                Me.txtNameRegionNL.Text = sNameRegionNL
                ' For a domestic address the country box is set to the fixed text "Nederland", not
                ' to the looked-up ISO value.
                Me.txtCountryNameISO_NL.Text = "Nederland"
            End If
        End If

        ' Only the two extra-address values are reset. The other locals still hold the first
        ' lookup's values when they are passed to the second call.
        sAddressExtra = ""
        bAddressExtra = False
        ' Address type 4 always fills the _Stat controls, whatever bAbroad says, and copies the
        ' returned country name as is.
        If PMfuncties.HaalAdres(_database, iRelatieID, 4, sStreetNameNL, sHouseNumberNL, sHouseNumberAdditionNL, sPostalCodeNL, sPlaceOfResidenceNL, sDescriptionLocationNL, sNameRegionNL, sCountryNameISO, bAbroad, sAddressExtra, bAddressExtra) Then
            Me.txtStreetNameNL_Stat.Text = sStreetNameNL
            Me.txtHouseNumberNL_Stat.Text = sHouseNumberNL
            Me.txtHouseNumberAdditionNL_Stat.Text = sHouseNumberAdditionNL
            Me.txtPostalCodeNL_Stat.Text = sPostalCodeNL
            Me.txtPlaceOfResidenceNL_Stat.Text = sPlaceOfResidenceNL
            Me.txtDescriptionLocationNL_Stat.Text = sDescriptionLocationNL
            Me.txtNameRegionNL_Stat.Text = sNameRegionNL
            Me.txtCountryNameISO_NL_Stat.Text = sCountryNameISO
        End If

        ' When the record has no compiler, the name of the staff member in tblPersoneelEigen
        ' matching Application.PersoonID is used, with "" as the default.
        If sSamensteller = "" Then
            sSamensteller = CStr(_database.GetValue("NaamPersoneel", "tblPersoneelEigen", "PersoonID=" & Application.PersoonID, ""))
        End If
        Me.txtNameCompiler.Text = sSamensteller.Trim

        ' The financial period is the whole calendar year iRapportageJaar. For a reporting year Y
        ' it runs from 1 January through 31 December of Y.
        Dim dBegin As New DateTime(iRapportageJaar, 1, 1)
        Dim dEind As New DateTime(iRapportageJaar, 12, 31)
        CType(Me.txtStartDateForFinancialPeriod, DatePicker).SelectedDate = dBegin
        CType(Me.txtEndDateForFinancialPeriod, DatePicker).SelectedDate = dEind
        ' The creation date is the date on which the import runs.
        CType(Me.txtDocumentCreationDate, DatePicker).SelectedDate = Today

        ' This is set after the loop, so with no rows the adoption box ends up unchecked.
        Me.chkDocumentAdoptionStatus.IsChecked = bDocumentAdoptionStatus
        Me.cmbFinancialStatementType.SelectedIndex = 0

        ' A row is added only for a non-empty activity, with a fresh GUID and the shared
        ' sToelichtingWenvMeervoudigID. No existing row is looked for, so each call with an
        ' activity appends one more row.
        If sBedrijfsactiviteit <> "" Then
            Dim NewRow As DataRow = virtualPMdtToelichtingWenvMeervoudig.NewRow
            Dim sGUID As String = System.Guid.NewGuid().ToString()
            NewRow("GUID") = sGUID
            NewRow("ID") = sToelichtingWenvMeervoudigID
            NewRow("NameOperation") = sBedrijfsactiviteit
            virtualPMdtToelichtingWenvMeervoudig.Rows.Add(NewRow)
        End If

        ' The raw legal form from the record is mapped by a PMfuncties helper to the text shown in
        ' cmbLegalForm. An empty value is passed on as "".
        Me.cmbLegalForm.Text = PMfuncties.HaalRechtsvormUitStringVoorComboLegalForm(sRechtsvorm)

    End Sub

    ''' <summary>
    ''' Imports accounting-policy texts and builds one combined text per statement line. A column's
    ''' text is included only when that line's amount box has content. bLeegmakenBijGeenBedrag is
    ''' handed unchanged to each VullenOfLeegmakenToelichtingOfGrondslag call, and it decides the
    ''' construction-contracts clearing here.
    ''' </summary>
    Private Sub ImportRecordGrondslagen(Optional bLeegmakenBijGeenBedrag As Boolean = False)
        ' With no active relation the method returns and nothing is changed.
        If Me.iActieveRelatieID = 0 Then
            Exit Sub
        End If
        Dim iRelatieID As Integer = Me.iActieveRelatieID
        ' Paragraph 2 is queried first. Paragraph 1 is used only when paragraph 2 has no rows.
        Dim iParag As Integer = 2
        Dim sHulp As String = ""

        Dim bContinuiteit As Boolean = False
        Dim bchkRappSubGrondslVV As Boolean = False
        Dim bAfwijkingFiscaal As Boolean = False

        ' Each flag defaults to False. A failed lookup, or a value CBool cannot convert, leaves it
        ' False.
        Try
            'Relatie indicatie
            bContinuiteit = CBool(_database.GetValue("chkOnzekerheidContinuiteit", "tblPMReport", "RelatieID=" & iRelatieID, False))
        Catch ex As Exception
        End Try

        Try
            ' This flag decides whether the foreign currency translation text is imported at all.
            bchkRappSubGrondslVV = CBool(_database.GetValue("chkRappSubGrondslVV", "tblPMReportOnderdelen", "RelatieID=" & iRelatieID, False))
        Catch ex As Exception
        End Try

        Try
            ' This flag picks which fiscal valuation column is read: the with-deviation text or
            ' the no-deviation text.
            bAfwijkingFiscaal = CBool(_database.GetValue("chkRappSubGrondslAfwijkingFiscaal", "tblPMReportOnderdelen", "RelatieID=" & iRelatieID, False))
        Catch ex As Exception
        End Try

notfound:
        Dim sSql As String = PMfuncties.HaalSqlImportRecordGrondslagen(iRelatieID, iParag)

        Dim dR As OdbcDataReader = _database.GetReader(sSql)
        ' When paragraph 2 has no rows, its reader is closed and the query is rerun for paragraph
        ' 1. The retry happens at most once, because the test requires iParag = 2. An empty
        ' paragraph 1 simply skips the loop.
        If iParag = 2 And Not dR.HasRows Then
            dR.Close()
            iParag = 1
            GoTo notfound
        End If

        Try
            ' As in the general import, several rows overwrite the same controls, and the last row
            ' wins.
            While dR.Read
                Me.txtGeneralPolicies.Text = dR("Algemeen_Tekst").ToString.Trim
                Me.txtAccountingPoliciesBalanceSheet.Text = dR("Tallano en passiva_Tekst").ToString.Trim
                ' When the flag is off, the foreign currency box is left as it was, not cleared.
                If bchkRappSubGrondslVV Then Me.txtForeignCurrencyTranslationPolicy.Text = dR("Valuta-omrekeninggrondslagen_Tekst").ToString.Trim

                ' The going-concern text is read only when the relation is flagged. A missing
                ' column or empty text leaves the box untouched.
                If bContinuiteit Then
                    Dim sHulpContinuiteit As String = ""
                    Try
                        sHulpContinuiteit = dR("Continuiteit_Tekst").ToString.Trim
                    Catch ex As Exception
                    End Try

                    '1-12-2021
                    'Null waarden hoeven we niet te importeren, dan creeren we alleen maar toestand
                    'Import van pm-report continue alleen als de waarde gevuld is.
                    If sHulpContinuiteit <> "" Then Me.txtGeneralPoliciesGoingConcern.Text = sHulpContinuiteit

                End If

                ' If the chosen fiscal column is absent, the catch leaves the text empty. The box
                ' is then not overwritten.
                Dim sFiscaleWaardering As String = ""
                Try
                    If bAfwijkingFiscaal Then
                        sFiscaleWaardering = dR("Fiscale waarderingsgrondslag Wel Afwijking_Tekst").ToString.Trim
                    Else
                        sFiscaleWaardering = dR("Fiscale waarderingsgrondslag Geen Afwijking_Tekst").ToString.Trim
                    End If
                Catch ex As Exception
                End Try
                '20-01-2020
                'Alleen als fiscale grondslagen bestaan...
                If sFiscaleWaardering <> "" Then Me.txtChangeAccountingPoliciesTransitionCommercialFiscal.Text = sFiscaleWaardering


                'Balans ############################################
                ' 07-06-2022 #6 "Importvolgorde onderdeel grondslagen"
                ' De grondslag vullen de volgorde moet conform het balansoverzicht.

                '1
                sHulp = dR("Tallano en passiva_Tekst").ToString()
                ' Assets reuses the same "Tallano en passiva_Tekst" column that fills the balance
                ' sheet policies above, as equity and liabilities does further on.
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtAssets, Me.txtAssetsPolicy, sHulp, bLeegmakenBijGeenBedrag)

                '2
                '20-06-2023
                'Grondslag intangible assets handhavend uitgebreid
                Dim sToelichting As String = ""
                ' Each part is appended with a leading space only when its amount box has content.
                ' Double spaces left by empty texts are then collapsed, and the result is trimmed.
                ' Example: goodwill text "A", R&D text "" and patents text "B", with all three
                ' amounts filled, gives " A  B", then " A B", then "A B".
                sHulp = dR("KostenOprichting_Tekst").ToString.Trim
                If Me.txtCostsIncorporationShareIssue.Text <> "" Then sToelichting = sToelichting & " " & sHulp
                sHulp = dR("Goodwill_Tekst").ToString.Trim
                If Me.txtGoodwill.Text <> "" Then sToelichting = sToelichting & " " & sHulp
                sHulp = dR("Ontwikkelingskosten_Tekst").ToString()
                If Me.txtResearchAndDevelopmentCosts.Text <> "" Then sToelichting = sToelichting & " " & sHulp
                sHulp = dR("Consessies/vergunningen/octrooien_Tekst").ToString()
                If Me.txtPatentsTrademarksOtherRights.Text <> "" Then sToelichting = sToelichting & " " & sHulp
                sHulp = dR("VooruitbetaalImm_Tekst").ToString()
                If Me.txtPrepaymentsIntangibleAssets.Text <> "" Then sToelichting = sToelichting & " " & sHulp
                sToelichting = sToelichting.Replace("  ", " ")

                ' The helper receives the combined intangible-assets text, which is empty when no
                ' amount box in this group has content.
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtIntangibleAssets, Me.txtIntangibleAssetsPolicy, sToelichting.Trim, bLeegmakenBijGeenBedrag)

                '3
                Dim sToelichtingTangibleAssets As String = ""
                ' Tangible assets are built the same way. Each sub-asset text is included only
                ' when its amount box is filled.
                sHulp = dR("Gebouwen en terreinen_Tekst").ToString.Trim
                If Me.txtLandAndBuildings.Text <> "" Then sToelichtingTangibleAssets = sToelichtingTangibleAssets & " " & sHulp
                '28-12-2022
                Try
                    ' If the query result has no such column, reading it throws, and the catch
                    ' makes the text empty.
                    sHulp = dR("Vastgoedbeleggingen_Tekst").ToString.Trim
                Catch ex As Exception
                    sHulp = ""
                End Try
                ' The investment-property text is added when either the investment property or the
                ' lessees investments amount is filled.
                If Me.txtInvestmentProperty.Text <> "" Or Me.txtLesseesInvestments.Text <> "" Then sToelichtingTangibleAssets = sToelichtingTangibleAssets & " " & sHulp
                sHulp = dR("Machines en installaties_Tekst").ToString.Trim
                If Me.txtMachinery.Text <> "" Then sToelichtingTangibleAssets = sToelichtingTangibleAssets & " " & sHulp
                sHulp = dR("Inventaris_Tekst").ToString.Trim
                If Me.txtFixturesAndFittings.Text <> "" Then sToelichtingTangibleAssets = sToelichtingTangibleAssets & " " & sHulp
                sHulp = dR("Transportmiddelen_Tekst").ToString.Trim
                If Me.txtCarsAndOtherTransportMeans.Text <> "" Then sToelichtingTangibleAssets = sToelichtingTangibleAssets & " " & sHulp
                sHulp = dR("Niet bedrijfsgebonden tallano_Tekst").ToString.Trim
                If Me.txtAssetsNotUsedInOperations.Text <> "" Then sToelichtingTangibleAssets = sToelichtingTangibleAssets & " " & sHulp
                sToelichtingTangibleAssets = sToelichtingTangibleAssets.Replace("  ", " ")
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtPropertyPlantEquipment, Me.txtPropertyPlantEquipmentPolicy, sToelichtingTangibleAssets.Trim, bLeegmakenBijGeenBedrag)

                '4
                Dim sToelichtingFinancialAssets As String = ""
                ' Both group-investment texts are joined and trimmed, so when one of them is empty
                ' no stray space is left behind.
                sHulp = dR("Te consolideren deelnemingen _Tekst").ToString.Trim & " " & dR("Niet te consolideren deelnemingen_Tekst").ToString.Trim
                sHulp = sHulp.Trim
                If Me.txtInvestmentsGroupCompanies.Text <> "" Then sToelichtingFinancialAssets = sToelichtingFinancialAssets & " " & sHulp
                sHulp = dR("Vorderingen op groepsmaatschappijen _Tekst").ToString.Trim
                If Me.txtReceivablesGroupCompaniesNonCurrent.Text <> "" Then sToelichtingFinancialAssets = sToelichtingFinancialAssets & " " & sHulp
                '09-07-2023
                'Aangepaste lijn: plus Or Me.txtReceivablesOtherRelatedPartiesNonCurrent.Text <> ""
                sHulp = dR("Vorderingen op overige deelnemingen_Tekst").ToString.Trim
                ' The other-participations text covers two amount boxes and is added when either
                ' one has content.
                If Me.txtReceivablesShareholdersParticipatingInterestsNonCurrent.Text <> "" Or Me.txtReceivablesOtherRelatedPartiesNonCurrent.Text <> "" Then sToelichtingFinancialAssets = sToelichtingFinancialAssets & " " & sHulp
                sHulp = dR("Overige effecten_Tekst").ToString.Trim
                If Me.txtSecuritiesOtherNonCurrent.Text <> "" Then sToelichtingFinancialAssets = sToelichtingFinancialAssets & " " & sHulp
                sToelichtingFinancialAssets = sToelichtingFinancialAssets.Replace("  ", " ")
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtFinancialAssets, Me.txtFinancialAssetsPolicy, sToelichtingFinancialAssets.Trim, bLeegmakenBijGeenBedrag)

                '5 Inventories:
                Dim sToelichtingInventories As String = ""
                ' Inventories combine up to four parts. Work in progress and finished goods each
                ' merge three source columns first.
                sHulp = dR("Grond- en hulpstoffen_Tekst").ToString.Trim
                If Me.txtInventoryRawMaterialsConsumables.Text <> "" Then sToelichtingInventories = sToelichtingInventories & " " & sHulp
                sHulp = dR("Onderhanden werk_Tekst").ToString.Trim & " " & dR("Onderhanden werk_Tekst2").ToString.Trim & " " & dR("Halffabrikaten_Tekst").ToString.Trim
                sHulp = sHulp.Trim
                If Me.txtWorkInProgress.Text <> "" Then sToelichtingInventories = sToelichtingInventories & " " & sHulp
                sHulp = dR("Gereed product_Tekst").ToString.Trim & " " & dR("Handelsgoederen_Tekst").ToString.Trim & " " & dR("Emballage_Tekst").ToString.Trim
                sHulp = sHulp.Trim
                If Me.txtInventoryFinishedTradeGoods.Text <> "" Then sToelichtingInventories = sToelichtingInventories & " " & sHulp
                sHulp = dR("Vooruitbetalingen_Tekst").ToString.Trim
                If Me.txtPrepaymentsInventories.Text <> "" Then sToelichtingInventories = sToelichtingInventories & " " & sHulp
                ' The triple space is replaced first. Two adjacent empty parts leave three spaces,
                ' which a single double-space pass would only cut to two. Example: " A" + " " + "
                ' " + " B" gives " A   B", which becomes " A B".
                sToelichtingInventories = sToelichtingInventories.Replace("   ", " ")
                sToelichtingInventories = sToelichtingInventories.Replace("  ", " ")
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtInventories, Me.txtInventoriesPolicy, sToelichtingInventories.Trim, bLeegmakenBijGeenBedrag)

                '6 Receivables
                Dim sConstructieProjecten As String = ""
                ' The construction-projects column may be missing from the result. The catch then
                ' keeps the text empty.
                Try
                    sConstructieProjecten = dR("Onderhanden projecten_Tekst").ToString.Trim
                Catch ex As Exception
                End Try

                ' Construction contracts bypass the helper. The text is written when the assets
                ' amount is filled, or when the liabilities amount is filled and the text is
                ' non-empty. The box is cleared only when both amounts are empty and clearing is
                ' requested. Otherwise it is left as is: with empty assets, liabilities 500 and an
                ' empty text, neither branch runs.
                If Me.txtConstructionContractsAssets.Text <> "" Or ((Me.txtConstructionContractsLiabilities.Text <> "" And (sConstructieProjecten <> ""))) Then
                    Me.txtConstructionContractsPolicy.Text = sConstructieProjecten
                ElseIf Me.txtConstructionContractsAssets.Text = "" And txtConstructionContractsLiabilities.Text = "" And bLeegmakenBijGeenBedrag Then
                    Me.txtConstructionContractsPolicy.Text = ""
                End If

                ' The receivables text is passed as stored, without Trim.
                sHulp = dR("Vorderingen korte termijn_Tekst").ToString
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtReceivables, Me.txtReceivablesPolicy, sHulp, bLeegmakenBijGeenBedrag)

                '7
                'Accrued income
                sHulp = ""
                ' Accrued income always gets an empty text. The outcome therefore rests only on
                ' the amount box and the clearing flag handled by the helper.
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtAccruedIncome, Me.txtAccruedIncomePolicy, sHulp, bLeegmakenBijGeenBedrag)

                '8
                sHulp = dR("Effecten_Tekst").ToString
                ' The securities text, like the cash text below, is passed untrimmed to the
                ' helper.
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtSecurities, Me.txtSecuritiesPolicy, sHulp, bLeegmakenBijGeenBedrag)

                '9
                sHulp = dR("Liquide middelen_Tekst").ToString
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtCashAndCashEquivalents, Me.txtCashAndCashEquivalentsPolicy, sHulp, bLeegmakenBijGeenBedrag)

                '10
                Dim sToelichtingEquity As String = ""
                ' The same "Tallano en passiva_Tekst" column that fills the assets policy also
                ' fills the equity-and-liabilities policy.
                sHulp = dR("Tallano en passiva_Tekst").ToString
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtEquityAndLiabilities, Me.txtEquityAndLiabilitiesPolicy, sHulp, bLeegmakenBijGeenBedrag)

                '11
                '06-04-2022 Uitgebreid met "statutaire reserves"
                sHulp = dR("Agio reserve_Tekst").ToString.Trim
                ' Equity parts are appended in balance order: share premium, revaluation, legal
                ' and statutory reserves, then retained earnings.
                If Me.txtSharePremium.Text <> "" Then sToelichtingEquity = sToelichtingEquity & " " & sHulp
                sHulp = dR("Herwaarderingsreserve_Tekst").ToString & " " & dR("Herwaarderingsreserve_Tekst2").ToString
                sHulp = sHulp.Trim
                If Me.txtRevaluationReserve.Text <> "" Then sToelichtingEquity = sToelichtingEquity & " " & sHulp
                sHulp = dR("Wettelijke reserve_Tekst").ToString.Trim
                If Me.txtLegalReserves.Text <> "" Then sToelichtingEquity = sToelichtingEquity & " " & sHulp
                sHulp = dR("Statutaire reserves_Tekst").ToString.Trim
                If Me.txtStatutoryReserves.Text <> "" Then sToelichtingEquity = sToelichtingEquity & " " & sHulp
                ' The retained-earnings text is added only when the box holds a number. A value
                ' below zero picks the negative text, and zero or above picks the normal one.
                ' Example: "-1500" gives the negative text, "0" gives the normal text, and "abc"
                ' or "" adds nothing.
                Dim dg As String = Me.txtRetainedEarnings.Text
                If dg <> "" And IsNumeric(dg) Then
                    If CDbl(dg) < 0 Then
                        sHulp = dR("Algemene reserve Negatief_Tekst").ToString.Trim
                    Else
                        sHulp = dR("Algemene reserve_Tekst").ToString.Trim
                    End If
                    sToelichtingEquity = sToelichtingEquity & " " & sHulp
                End If
                ' Only double spaces are collapsed here. The leading space is removed by the Trim
                ' in the helper call.
                sToelichtingEquity = sToelichtingEquity.Replace("  ", " ")

                '06-04-2022 extra lijn "statutaire reserves"
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtEquity, Me.txtEquityPolicy, sToelichtingEquity.Trim, bLeegmakenBijGeenBedrag)

                '12
                sHulp = dR("Langlopende schulden_Tekst").ToString
                ' Non-current and current liabilities each take their own single column,
                ' untrimmed.
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtLiabilitiesNonCurrent, Me.txtLiabilitiesNonCurrentPolicy, sHulp, bLeegmakenBijGeenBedrag)

                '13
                sHulp = dR("Kortlopende schulden_Tekst").ToString
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtLiabilitiesCurrent, Me.txtLiabilitiesCurrentPolicy, sHulp, bLeegmakenBijGeenBedrag)

                '14
                'Accruals
                sHulp = ""
                ' Accruals, like accrued income, always pass an empty text to the helper.
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtAccrualsCurrent, Me.txtAccrualsCurrentPolicy, sHulp, bLeegmakenBijGeenBedrag)

                'Winst- en verliesrekening ###################################################################
                '16-08-2021 Ook "Mutatie onderhanden werk" opnemen in foute grondslag. 
                '18-11-2022
                'aanvulling
                '"Omzetcategorieiën"
                Dim sToelichtingOperatingIncome As String = ""
                ' Operating income combines net revenue, the change in work in progress and other
                ' operating income, each gated on its own amount box.
                sHulp = dR("Netto omzet_Tekst").ToString.Trim
                If Me.txtNetRevenue.Text <> "" Then sToelichtingOperatingIncome = sToelichtingOperatingIncome & " " & sHulp
                sHulp = dR("Mutatie onderhanden werk_Tekst").ToString.Trim
                If Me.txtChangesInventoriesFinishedGoodsWorkProgress.Text <> "" Then sToelichtingOperatingIncome = sToelichtingOperatingIncome & " " & sHulp
                sHulp = dR("Overige bedrijfsopbrengsten_Tekst").ToString.Trim
                If Me.txtOtherOperatingIncome.Text <> "" Then sToelichtingOperatingIncome = sToelichtingOperatingIncome & " " & sHulp
                sToelichtingOperatingIncome = sToelichtingOperatingIncome.Replace("  ", " ")

                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtOperatingIncome, Me.txtOperatingIncomePolicy, sToelichtingOperatingIncome.Trim, bLeegmakenBijGeenBedrag)

                '17
                Dim sToelichtingOperatingExpenses As String = ""
                ' The two cost-of-sales columns are joined and trimmed before being added for the
                ' raw-materials amount.
                sHulp = dR("Kostprijs van de omzet_Tekst").ToString & " " & dR("Kostprijs van de omzet_Tekst2").ToString
                sHulp = sHulp.Trim
                If Me.txtCostsRawMaterialsConsumables.Text <> "" Then sToelichtingOperatingExpenses = sToelichtingOperatingExpenses & " " & sHulp
                sHulp = dR("Afschrijvingskosten_Tekst").ToString.Trim
                If Me.txtDepreciationTangibleAssetsAmortisationIntangibleAssets.Text <> "" Then sToelichtingOperatingExpenses = sToelichtingOperatingExpenses & " " & sHulp
                sHulp = dR("Bijzondere waardeveranderingen_Tekst").ToString.Trim
                ' The impairment text is added when either the fixed-asset impairment or the
                ' current-asset impairment amount is filled.
                If Me.txtImpairmentIntangibleAssetsTangibleAssets.Text <> "" Or Me.txtImpairmentCurrentAssets.Text <> "" Then sToelichtingOperatingExpenses = sToelichtingOperatingExpenses & " " & sHulp
                sToelichtingOperatingExpenses = sToelichtingOperatingExpenses.Replace("   ", " ")
                sToelichtingOperatingExpenses = sToelichtingOperatingExpenses.Replace("  ", " ")

                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtOperatingExpenses, Me.txtOperatingExpensesPolicy, sToelichtingOperatingExpenses.Trim, bLeegmakenBijGeenBedrag)

                '18
                sHulp = dR("Te consolideren deelnemingen _Tekst").ToString
                ' Share in results reuses the consolidated-investments column that is also part of
                ' the financial-assets text.
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtShareInResultsParticipatingInterests, Me.txtShareInResultsParticipatingInterestsPolicy, sHulp, bLeegmakenBijGeenBedrag)

                '19
                sHulp = dR("Buitengewone baten en buitengewone lasten_Tekst").ToString
                ' Extraordinary income and extraordinary expenses both take the same combined
                ' source column.
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtExtraordinaryIncome, Me.txtExtraordinaryIncomePolicy, sHulp, bLeegmakenBijGeenBedrag)

                '20
                sHulp = dR("Buitengewone baten en buitengewone lasten_Tekst").ToString
                VullenOfLeegmakenToelichtingOfGrondslag(Me.txtExtraordinaryExpenses, Me.txtExtraordinaryExpensesPolicy, sHulp, bLeegmakenBijGeenBedrag)

            End While
        Catch ex As Exception
        End Try
        ' An exception inside the loop stops the remaining sections without a message. Sections
        ' already filled keep their new texts, and the reader is closed here either way.
        dR.Close()
    End Sub


End Class
End Namespace
