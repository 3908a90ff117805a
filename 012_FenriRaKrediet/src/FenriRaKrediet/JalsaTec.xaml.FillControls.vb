' Fills the controls of the balance sheet notes window from the database and keeps them in line
' with the active legal form. ImportRecordEnOfTordeLix drives an import: it shows a progress
' window, runs the fixed-data readers (general data, accounting policies and the note sections)
' unless only financial data is asked for, and then the financial imports when the year and period
' for the chosen period are set. It always ends with ZichtbaarheidRechtsvorm, which hides,
' disables or clears element controls that don't belong to sActieveRechtsvorm and then recomputes
' the balance sheet and income statement totals. The methods share window state such as
' sActieveRechtsvorm, iActieveRelatieID, bVorigePeriode and the element table
' PMfuncties.PMdtElementen.
#Region " Imports "

Imports System.Data.Odbc
Imports System.Windows.Controls
Imports System.Windows.Input
Imports Microsoft.Win32
Imports System.Windows

#End Region

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow4
    Inherits Window

#Region " Events "

#End Region '  EVENTS

#Region " Methods "

    ''' <summary>
    ''' Maps the active legal form to an element code, "R" for the two company forms and "N" for the
    ''' four partnership and sole-trader forms. It sets the fixed buttons and labels for that form,
    ''' then walks the element rows tied to a legal form and enables or disables each matching
    ''' control. Example: for "Eenmanszaak" the code is "N", so an element row with RechtsvormID "R"
    ''' and ID "X" gets txtX disabled and emptied.
    ''' </summary>
    Private Sub ZichtbaarheidRechtsvorm()

        Dim sId As String
        Dim sCode As String = ""

        ' Only these exact legal form strings are handled. Any other value, including an empty
        ' one, leaves every control as it is and also skips the recount at the end.
        Select Case sActieveRechtsvorm

            Case "Besloten vennootschap", "Naamloze vennootschap"

                sCode = "R"

                cmdBalansVerwerkenResultaat.ToolTip = "Voeg het resultaat toe aan de post overige reserves..."
                cmdToelichtingBalansGestortEnOpgevraagdKapitaal.Visibility = Visibility.Visible
                lblToelichtingBalansGestortEnOpgevraagdKapitaal.Visibility = Visibility.Visible
                cmdBalansSpecificatieGestortEnOpgevraagdKapitaal.Visibility = Visibility.Visible

                cmdEquityBusinessNaturalPersonSpecification.Visibility = Visibility.Hidden
                lblEquityBusinessNaturalPersonSpecification.Visibility = Visibility.Hidden

                cmdToelichtingBalansAndereWettelijkeReserves.IsEnabled = True
                cmdBalansSpecificatieAndereWettelijkeReserves.IsEnabled = True

                cmdWenvNaarGrondslagenBelastingen.IsEnabled = True

                cmdWenvNaarToelichtingBelastingen.IsEnabled = True

                cmdSupervisoryDirectors.IsEnabled = True


            Case "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"

                sCode = "N"

                cmdBalansVerwerkenResultaat.ToolTip = "Voeg het resultaat toe aan de post eigen vermogen onderneming natuurlijke personen..."
                cmdToelichtingBalansGestortEnOpgevraagdKapitaal.Visibility = Visibility.Hidden
                lblToelichtingBalansGestortEnOpgevraagdKapitaal.Visibility = Visibility.Hidden
                cmdBalansSpecificatieGestortEnOpgevraagdKapitaal.Visibility = Visibility.Hidden

                cmdEquityBusinessNaturalPersonSpecification.Visibility = Visibility.Visible
                lblEquityBusinessNaturalPersonSpecification.Visibility = Visibility.Visible

                cmdToelichtingBalansAndereWettelijkeReserves.IsEnabled = False
                cmdBalansSpecificatieAndereWettelijkeReserves.IsEnabled = False

                cmdWenvNaarGrondslagenBelastingen.IsEnabled = False

                cmdWenvNaarToelichtingBelastingen.IsEnabled = False

                cmdSupervisoryDirectors.IsEnabled = False

            Case Else

                Exit Sub

        End Select

        ' Rows with an empty RechtsvormID are not selected, so their controls are never touched
        ' here.
        For Each rowElement As DataRow In PMfuncties.PMdtElementen.Select("RechtsvormID<>''")

            sId = rowElement.Item("ID").ToString

            ' Only rows of type "E" are handled; heading rows and other types are passed over.
            If rowElement.Item("ElementType").ToString = "E" Then ' Element (geen kop)

                Try

                    ' Lees het betreffende control.

                    Dim ctrlBase As Object = FindName("txt" & sId)

                    If ctrlBase Is Nothing Then

                        ctrlBase = FindName("chk" & sId)

                        If ctrlBase Is Nothing Then

                            ctrlBase = FindName("cmb" & sId)

                        End If

                    End If

                    ' Elements that have no named control in this window are skipped.
                    If ctrlBase Is Nothing Then
                        Continue For
                    End If

                    Dim bEnable As Boolean = True
                    Dim vVisible As Visibility = Visibility.Visible
                    Dim bReset As Boolean = False

                    ' On a match the defaults apply (enabled, visible, no reset). Switching back
                    ' to a matching form therefore re-enables a control, but text that was cleared
                    ' earlier stays empty.
                    If rowElement.Item("RechtsvormID").ToString = sCode Then ' Ok...

                    Else ' Voor deze rechtsvorm niet beschikbaar maken (en wissen)...

                        bReset = True
                        bEnable = False
                        vVisible = Visibility.Hidden

                    End If

                    If TypeOf ctrlBase Is TextBox Then

                        Dim ctrl As TextBox

                        ctrl = DirectCast(ctrlBase, TextBox)

                        ' These two text boxes are hidden, together with their "lbl" + ID text
                        ' block, instead of being disabled. If the label is not a TextBlock,
                        ' DirectCast throws and the empty Catch below ends the work for this row,
                        ' so the text reset is not reached.
                        If ctrl.Name = txtPaidCalledUpCapitalFiscal.Name Or ctrl.Name = txtEquityBusinessNaturalPersons.Name Then

                            ctrl.Visibility = vVisible

                            Dim label As Object = FindName("lbl" & sId)

                            If label IsNot Nothing Then

                                Dim labelctrl As TextBlock = DirectCast(label, TextBlock)
                                labelctrl.Visibility = vVisible

                            End If

                        Else

                            ctrl.IsEnabled = bEnable

                        End If

                        ' Clears the value of an element that is unavailable for this form before
                        ' the totals are recomputed at the end of the method.
                        If bReset Then
                            ctrl.Text = ""
                        End If

                    ElseIf TypeOf ctrlBase Is CheckBox Then

                        ' Check boxes are only enabled or disabled; their checked state is left as
                        ' it is.
                        Dim ctrl As CheckBox

                        ctrl = DirectCast(ctrlBase, CheckBox)
                        ctrl.IsEnabled = bEnable

                    ElseIf TypeOf ctrlBase Is ComboBox Then

                        Dim ctrl As ComboBox

                        ctrl = DirectCast(ctrlBase, ComboBox)
                        ctrl.IsEnabled = bEnable
                        If bReset Then
                            ctrl.Text = ""
                        End If

                    ElseIf TypeOf ctrlBase Is BRANODEX.DatePicker Then

                        Dim ctrl As BRANODEX.DatePicker

                        ctrl = DirectCast(ctrlBase, BRANODEX.DatePicker)
                        ctrl.IsEnabled = bEnable
                        If bReset Then
                            ctrl.SelectedDate = Nothing
                        End If

                    End If

                Catch ex As Exception

                End Try

            End If

        Next

        ' Corrigeer de tellingen ivm disabled / enabled.

        TotaalTellingBalans(True)
        ' Recomputes the totals after the balance sheet totals, so the values that were just
        ' cleared or disabled are taken into account.
        ResultaatTellingWenV(True)

    End Sub

    ''' <summary>
    ''' Selects the opposite code for the active form (the company forms look at "N" rows, the
    ''' others at "R" rows). It returns False as soon as sCode matches the ID of such a row, so the
    ''' code belongs to the other form. Example: with "Maatschap" active and sCode equal to the ID
    ''' of an "R" row, the result is False. An unknown legal form also gives False.
    ''' </summary>
    Private Function CheckRechtsvormCode(sCode As String) As Boolean

        ' Kijk of een code niet valide is voor de actieve rechtsvorm.
        ' True if potential valid = False invalid.

        Dim sRechtsVormId As String = ""

        Select Case sActieveRechtsvorm

            Case "Besloten vennootschap", "Naamloze vennootschap"

                sRechtsVormId = "N"

            Case "Eenmanszaak", "Maatschap", "Commanditaire vennootschap", "Vennootschap onder firma"

                sRechtsVormId = "R"

            Case Else

                Return False

        End Select

        ' sRechtsVormId can only be "N" or "R" here, so the filter expression is always one of two
        ' fixed strings.
        For Each rowElement As DataRow In PMfuncties.PMdtElementen.Select("RechtsvormID='" & sRechtsVormId & "'")

            If rowElement.Item("ID").ToString = sCode Then Return False

        Next

        Return True

    End Function

    ''' <summary>
    ''' Returns the registration number from the first row of virtualPMdtKrediet. The table must
    ''' hold at least one row, because Rows(0) throws on an empty table.
    ''' </summary>
    Private Function HaalKvknummer() As String

        Return virtualPMdtKrediet.Rows(0)("AlgemeenKvknummer").ToString()

    End Function

    ''' <summary>
    ''' Gives a fixed pair of start and end indexes for each known ID through the ByRef arguments
    ''' and returns True. For an unknown ID it returns False and leaves both arguments as the caller
    ''' passed them. Example: "Directors" gives 4 and 6. Several IDs share a pair, such as the
    ''' receivables group with 2 and 7.
    ''' </summary>
    Private Function HaalAfwijkendeStartEnEindIndex(ByVal sId As String, ByRef iStartIndex As Integer, ByRef iEindIndex As Integer) As Boolean

        ' Sets the default return value through the function name. Each matched case then only
        ' sets the indexes, and Case Else overrides the result with False.
        HaalAfwijkendeStartEnEindIndex = True

        Select Case sId

            Case "ChangeAccountingPolicies"

                iStartIndex = 2
                iEindIndex = 4

            Case "ParticipatingInterestParentCompanyFullyLiablePresentation"

                iStartIndex = 2
                iEindIndex = 8

            Case "ParticipatingInterestsParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipPresentation"

                iStartIndex = 9
                iEindIndex = 15

            Case "EquityBusinessNaturalPersonSpecification"

                iStartIndex = 16
                iEindIndex = 17

            Case "SecuritiesRegisterBoundGoodsSpecification"

                iStartIndex = 18
                iEindIndex = 20

            Case "RentContractsSpecification"

                iStartIndex = 21
                iEindIndex = 24

            Case "ContractsOperatingLeaseSpecification"

                iStartIndex = 25
                iEindIndex = 28

            Case "Operation"

                iStartIndex = 2
                iEindIndex = 4

            Case "SegmentInformationNumberEmployeesAverageOverPeriod"

                iStartIndex = 2
                iEindIndex = 3

            Case "Directors"

                iStartIndex = 4
                iEindIndex = 6

            Case "Partners"

                iStartIndex = 7
                iEindIndex = 9

            Case "SupervisoryDirectors"

                iStartIndex = 10
                iEindIndex = 11

            Case "SpecialArticlesAssociationControlStructure"

                iStartIndex = 2
                iEindIndex = 5

            Case "ReportSubsidiaries"

                iStartIndex = 6
                iEindIndex = 7

            Case "BusinessPremisesWithSoilSpecification"

                iStartIndex = 2
                iEindIndex = 8

            Case "AircraftsSpecification", "ShipsSpecification"

                iStartIndex = 2
                iEindIndex = 6

            Case "LongTermReceivablesShareholdersParticipantsSpecification", "LongTermReceivablesParticipatingInterestsAffiliatedCompaniesSpecification", "LongTermReceivablesPrivateLoansSpecification", "ShortTermReceivablesShareholdersParticipantsSpecification" _
               , "ShortTermReceivablesParticipatingInterestsAffiliatedCompaniesSpecification", "ShortTermPartLongTermReceivablesParticipatingInterestsAffiliatedCompaniesSpecification", "ShortTermPartLongTermReceivablesShareholdersParticipantsSpecification", "ShortTermReceivablesPrivateLoansSpecification"

                iStartIndex = 2
                iEindIndex = 7

            Case "ShortTermPayablesPrivateLoansSpecification"

                iStartIndex = 2
                iEindIndex = 8

            Case "ShortTermPayablesCreditInstitutionsSpecification"

                iStartIndex = 2
                iEindIndex = 12

            Case "LongTermPayablesShareholdersParticipantsSpecification", "LongTermPayablesParticipatingInterestsAffiliatedCompaniesSpecification", "LongTermPayablesCreditInstitutionSpecification", "LongTermPayablesPrivateLoansSpecification" _
               , "ShortTermPayablesShareholdersParticipantsSpecification", "ShortTermPayablesParticipatingInterestsAffiliatedCompaniesSpecification", "ShortTermPartLongTermPayablesShareholersParticipantsSpecification", "ShortTermPartLongTermPayablesCreditInstitutionSpecification" _
               , "ShortTermPartLongTermPayablesParticipatingInterestsAffiliatedCompaniesSpecification"

                iStartIndex = 2
                iEindIndex = 10

            Case Else

                Return False

        End Select

    End Function

    ''' <summary>
    ''' Imports fixed data and/or financial data behind a wait cursor and a progress window. No
    ''' Catch is present, so exceptions reach the caller, but the Finally still closes the window
    ''' and restores the cursor.
    ''' </summary>
    Private Sub ImportRecordEnOfTordeLix(Optional bAlleenTordeLix As Boolean = False)
        ' Als bAlleenTordeLix dan worden alleen de Screening data geimporteerd.
        ' Zoniet paar code lezen...

        Mouse.OverrideCursor = Cursors.Wait

        ' Starts as Nothing so the Finally can test it even if creating the window throws.
        Dim frmInfo As frmMsgBox = Nothing

        Try

            frmInfo = New frmMsgBox

            If bAlleenTordeLix Then

                frmInfo.txtProcedureInfo.Text = "De applicatie importeert beschikbare financiële data. Een ogenblik geduld s.v.p."

            Else

                frmInfo.txtProcedureInfo.Text = "De applicatie importeert beschikbare vaste en financiële data. Een ogenblik geduld s.v.p."

            End If

            frmInfo.txtMsg.Text = "Voorbereiden..."
            frmInfo.Show()

            ' Pumps the message loop so the progress window and its text are painted before the
            ' long imports block the UI thread.
            PMmisc.DoEvents()

            If bAlleenTordeLix = False Then

                ' Lees en verwerk alle vaste data.

                frmInfo.txtMsg.Text = "Importeren van vaste gegevens..."
                PMmisc.DoEvents()

                ' The fixed-data readers run in this order, starting with general data; each one
                ' reads its own record for iActieveRelatieID.
                ImportRecordAlgemeen()
                ImportRecordGrondslagen()
                ImportRecordToelichtingBalans()
                ImportRecordToelichtingWenv()
                ImportRecordOverigeToelichtingen()
                ImportRecordOverigeGegevens()

            End If

            ' And binds tighter than Or, so this reads as (current period and its year and period
            ' both nonzero) or (previous period and its year and period both nonzero). Example:
            ' bVorigePeriode False with iTordeLixPeriode = 0 skips the whole financial import.
            If Not bVorigePeriode And (iTordeLixJaar <> 0 And iTordeLixPeriode <> 0) Or bVorigePeriode And (iTordeLixJaarVorig <> 0 And iTordeLixPeriodeVorig <> 0) Then

                ' Lees en verwerk alle financiële data.

                frmInfo.txtMsg.Text = "Importeren van financiële gegevens..."
                PMmisc.DoEvents()

                ' Marks the data as not checked whenever new financial figures are loaded.
                bGecontroleerd = False

                ' The balance sheet and income statement grids are enabled before they are filled.
                grdBalans.IsEnabled = True
                grdWenv.IsEnabled = True

                ImportTordeLixBalansWenV()

                ' The note grids are enabled and filled only for the current period; a
                ' previous-period import loads just the balance sheet and income statement
                ' figures.
                If Not bVorigePeriode Then

                    grdToelichtingBalans.IsEnabled = True
                    grdToelichtingWenv.IsEnabled = True

                    ImportTordeLixToelichtingBalans()
                    ImportTordeLixToelichtingWenv()

                End If

            End If

            ' Runs after every import, including one that loaded nothing, so imported values of
            ' elements that don't fit the legal form are cleared and the totals are recomputed.
            ZichtbaarheidRechtsvorm()

        Finally

            If frmInfo IsNot Nothing Then frmInfo.Close()

            Mouse.OverrideCursor = Nothing

        End Try

    End Sub

    ''' <summary>
    ''' Fills the general company fields from the relation record, then the address, the compiler,
    ''' the reporting period, the document date and the legal form combo.
    ''' </summary>
    Private Sub ImportRecordAlgemeen()
        ' Algemene gegevens.

        Dim iRelatieID As Integer
        Dim sSQL As String
        Dim dtrReader As OdbcDataReader

        iRelatieID = iActieveRelatieID

        sSQL = PMfuncties.HaalSqlImportRecordAlgemeen(iRelatieID)

        dtrReader = PMdb.GetReader(sSQL)

        Dim sRechtsvorm As String = ""
        Dim sSamensteller As String = ""

        Try

            ' All rows are read; if the query returns more than one, the fields keep the values of
            ' the last row.
            While dtrReader.Read
                ' only one record

                txtNamebusiness.Text = dtrReader.Item("BedrijfsNaam").ToString.Trim
                ' The same company name fills both the business name and the statutory name.
                txtStatutoryNameEntity.Text = dtrReader.Item("BedrijfsNaam").ToString.Trim

                Try

                    ' A null date becomes an empty string, and Convert.ToDateTime throws on it, so
                    ' the catch leaves the date picker empty.
                    Dim dDatum As Date = Convert.ToDateTime(dtrReader.Item("DatumOpgericht").ToString)
                    txtDateEstablishmentLegalPerson.SelectedDate = dDatum

                Catch ex As Exception

                    txtDateEstablishmentLegalPerson.SelectedDate = Nothing

                End Try

                txtAlgemeenKvknummer.Text = dtrReader.Item("Kvknummer").ToString.Trim
                ' CBool throws on a value it cannot convert, such as an empty string. The combo
                ' is then left as it is and the later fields of this record are still read.
                Try
                    ' Any value that CBool reads as False sets "Na", and any value read as True
                    ' sets "Voor".
                    If CBool(dtrReader.Item("KeuzeWinstverdelingVoor").ToString) = False Then
                        cmbBalanceSheetBeforeAfterAppropriationResults.Text = "Na"
                    Else
                        cmbBalanceSheetBeforeAfterAppropriationResults.Text = "Voor"
                    End If
                Catch ex2 As Exception
                End Try
                txtDescriptionMostImportantActivitiesLegalEntity.Text = dtrReader.Item("Bedrijfsactiviteit").ToString.Trim
                txtNameIntermediary.Text = dtrReader.Item("Entiteit").ToString.Trim
                txtDomicileIntermediary.Text = dtrReader.Item("EntiteitPlaats").ToString.Trim
                txtTelephoneNumberIntermediary.Text = dtrReader.Item("EntiteitTelefoonNummer").ToString.Trim
                sSamensteller = dtrReader.Item("Samensteller").ToString.Trim
                txtNameUltimateParentEntityOfGroup.Text = dtrReader.Item("Groepsnaam").ToString.Trim
                sRechtsvorm = dtrReader.Item("Rechtsvorm").ToString.Trim
                txtSBICode.Text = dtrReader.Item("SbiCode").ToString()
                txtSquareMeterSalesSurface.Text = dtrReader.Item("Verkoopoppervlakte").ToString()
                txtNumberLocations.Text = dtrReader.Item("AantalVerkooplocaties").ToString()

            End While

        Catch ex1 As Exception

        End Try


        ' Runs after the catch, so the reader is closed even when reading a field failed.
        dtrReader.Close()

        ' Adres / Plaats

        Dim sAdres_Straat As String = ""
        Dim sAdres_Huisnummer As String = ""
        Dim sAdres_HuisnummerToev As String = ""
        Dim sAdres_Postcode As String = ""
        Dim sAdres_VestigingsPlaats As String = ""
        Dim sAdres_Locatie As String = ""
        Dim sAdresRegio As String = ""
        Dim sLandNaamCorrespondentie As String = ""
        Dim sLandCode2Correspondentie As String = ""
        Dim bAdresBuitenland As Boolean = False

        ' HaalAdres fills the ByRef strings and the foreign-address flag. The fields below are
        ' written only when it returns True; otherwise the address fields keep their earlier
        ' contents.
        If PMfuncties.HaalAdres(PMdb, iRelatieID, 1, sAdres_Straat, sAdres_Huisnummer, sAdres_HuisnummerToev, sAdres_Postcode _
                                                  , sAdres_VestigingsPlaats, sAdres_Locatie, sAdresRegio, sLandNaamCorrespondentie, bAdresBuitenland, sLandCode2Correspondentie, False) Then


            If bAdresBuitenland = True Then
                ' Is een buitenlands adres.

                txtStreetNameAbroad.Text = sAdres_Straat
                ' The foreign layout has a single house-number field, so the number and the
                ' addition are joined, e.g. "12" and "a" give "12a". The domestic branch keeps
                ' them in separate fields.
                txtHouseNumberAbroad.Text = (sAdres_Huisnummer & sAdres_HuisnummerToev).ToString.Trim
                txtPostalCodeAbroad.Text = sAdres_Postcode
                txtPlaceOfResidenceAbroad.Text = sAdres_VestigingsPlaats
                txtDescriptionLocationAbroad.Text = sAdres_Locatie
                txtNameRegion.Text = sAdresRegio

                txtCountryNameISO.Text = sLandNaamCorrespondentie
                txtCountryCodeISO.Text = sLandCode2Correspondentie

            Else

                txtStreetNameNL.Text = sAdres_Straat
                txtHouseNumberNL.Text = sAdres_Huisnummer
                txtHouseNumberAddition.Text = sAdres_HuisnummerToev
                txtPostalCodeNL.Text = sAdres_Postcode
                txtPlaceOfResidenceNL.Text = sAdres_VestigingsPlaats
                txtDescriptionLocationNL.Text = sAdres_Locatie

            End If

            ' The place of business is filled from the establishment place for both foreign and
            ' domestic addresses.
            txtPlaceBusiness.Text = sAdres_VestigingsPlaats

        End If

        ' Evt. samensteller etc.

        If sSamensteller = "" Then
            ' When the record has no compiler, the name is taken from the personnel table for the
            ' current PersoonID.
            sSamensteller = CStr(PMdb.GetValue("NaamPersoneel", "tblPersoneelEigen", "PersoonID=" & Application.PersoonID, ""))
        End If

        txtNameCompiler.Text = sSamensteller.Trim

        ' Boekjaar en periode.

        Dim dStart As New Date(iRapportageJaar, 1, 1)

        Dim dEinde As New Date(iRapportageJaar, 12, 31)

        txtStartDateForFinancialPeriod.SelectedDate = dStart

        txtEndDateForFinancialPeriod.SelectedDate = dEinde

        txtDocumentCreationDate.SelectedDate = Today

        ' Selects the first statement type in the combo.
        cmbFinancialStatementType.SelectedIndex = 0

        ' Rechtsvorm

        cmbLegalForm.Text = PMfuncties.HaalRechtsvormUitStringVoorComboLegalForm(sRechtsvorm)

    End Sub

    ''' <summary>
    ''' Reads the accounting policy texts for the relation. It tries report number 2 first and, when
    ''' that returns no rows, runs the same query once more with 1.
    ''' </summary>
    Private Sub ImportRecordGrondslagen()
        ' Jaarrekeninggrondslagen.

        Dim iRelatieID As Integer
        Dim iRapportageAutonumber As Integer
        Dim sSQL As String
        Dim dtrReader As OdbcDataReader

        iRapportageAutonumber = 2

Haal_Grondslagen: ' proberen...

        iRelatieID = iActieveRelatieID

        sSQL = PMfuncties.HaalSqlImportRecordGrondslagen(iRelatieID, iRapportageAutonumber)

        dtrReader = PMdb.GetReader(sSQL)

        ' The retry happens at most once, because after the jump the number is 1 and this
        ' condition no longer holds. If number 1 has no rows either, the loop below reads nothing
        ' and the fields keep their contents.
        If iRapportageAutonumber = 2 And dtrReader.HasRows = False Then

            ' Geen gegevens, nog eens?

            dtrReader.Close()

            iRapportageAutonumber = 1

            GoTo Haal_Grondslagen

        End If

        Try

            ' Every row returned overwrites the fields, so the last row wins.
            While dtrReader.Read

                txtGeneralPoliciesAnnualReport.Text = dtrReader.Item("Algemeen_Tekst").ToString()
                txtForeignCurrencyTranslationPolicy.Text = dtrReader.Item("Valuta-omrekeninggrondslagen_Tekst").ToString()
                ' Assets and equity/liabilities both take "Tallano en passiva_Tekst", just as the
                ' intangible and property-plant-equipment methods both take
                ' "Afschrijvingskosten_Tekst".
                txtAssetsPolicies.Text = dtrReader.Item("Tallano en passiva_Tekst").ToString()
                txtAmortisationMethodsForIdentifiableIntangibleAssets.Text = dtrReader.Item("Afschrijvingskosten_Tekst").ToString()
                txtAmortisationMethodPositiveGoodwill.Text = dtrReader.Item("Goodwill_Tekst").ToString()
                txtDepreciationMethodsForPropertyPlantAndEquipment.Text = dtrReader.Item("Afschrijvingskosten_Tekst").ToString()

                txtReceivablesPolicy.Text = dtrReader.Item("Vorderingen korte termijn_Tekst").ToString()

                txtSecuritiesPolicy.Text = dtrReader.Item("Effecten_Tekst").ToString()

                txtCashAndCashEquivalentsPolicy.Text = dtrReader.Item("Liquide middelen_Tekst").ToString()

                txtEquityAndLiabilitiesPolicies.Text = dtrReader.Item("Tallano en passiva_Tekst").ToString()

                txtLiabilitiesNonCurrentPolicy.Text = dtrReader.Item("Langlopende schulden_Tekst").ToString()

                txtAccrualsDeferredIncomeCurrentPolicy.Text = dtrReader.Item("Kortlopende schulden_Tekst").ToString()

                ' Joins two texts with a space. Replace removes the doubled space that an empty
                ' middle part leaves, and Trim removes the space at either end. Example: "" and
                ' "B" give " B", which becomes "B".
                Dim sOmzet As String = dtrReader.Item("Netto omzet_Tekst").ToString() & " " & dtrReader.Item("Overige bedrijfsopbrengsten_Tekst").ToString()
                sOmzet = sOmzet.Replace("  ", " ")
                sOmzet = sOmzet.Trim()
                txtRevenueRecognitionPolicy.Text = sOmzet

                ' The same joining with three parts: if only the middle part is empty, "A" and "C"
                ' give "A  C", which the Replace turns into "A C".
                Dim sMargePolicy As String = dtrReader.Item("Mutatie onderhanden werk_Tekst").ToString() & " " & dtrReader.Item("Kostprijs van de omzet_Tekst").ToString() & " " & dtrReader.Item("Kostprijs van de omzet_Tekst2").ToString()
                sMargePolicy = sMargePolicy.Replace("  ", " ")
                sMargePolicy = sMargePolicy.Trim()
                txtGrossMarginPolicy.Text = sMargePolicy

                txtShareResultsSubsidiariesPolicy.Text = dtrReader.Item("Te consolideren deelnemingen _Tekst").ToString()

                ' Forms other than the two company forms get the second tax texts joined with a
                ' space. This result is not trimmed, so an empty second text leaves a trailing
                ' space.
                If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then

                    txtIncomeTaxesPolicy.Text = dtrReader.Item("Belastingen2_Tekst").ToString() & " " & dtrReader.Item("Belastingen2_Tekst2").ToString()
                Else

                    txtIncomeTaxesPolicy.Text = dtrReader.Item("Belastingen_Tekst").ToString()

                End If

                txtExtraordinaryIncomeExpensePolicy.Text = dtrReader.Item("Buitengewone baten en buitengewone lasten_Tekst").ToString()

            End While

        Catch ex1 As Exception

        End Try

        ' Closed after the catch, so the reader is released even if a column name was missing and
        ' the read failed.
        dtrReader.Close()

    End Sub

#End Region  'Methods

End Class

End Namespace
