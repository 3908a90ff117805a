Imports FenriRaKrediet.PMxbrlDeclaraties
Imports BRANODEX.Controls
Imports BRANODEX.Accountancy
Imports System.Windows
Imports System.Windows.Input
Imports System.Windows.Controls
Imports System.IO
Imports BRANODEX.Teksten
Imports BRANODEX.DirectoriesNames
Imports FenriRaKrediet.CustomFunctions
Imports BRANODEX.Configuration
Imports System.Data.Odbc
Imports System.Math
Imports BRANODEX
Imports BRANODEX.CompositeControls.Business
Imports BRANODEX.Domain
Imports BRANODEX.Services
Imports System.Data
Imports BRANODEX.Services.Relations
Imports BRANODEX.Domain.Annual
Imports BRANODEX.Services.Services
Imports PM_CalnoTec.PMmisc
Imports System.Windows.Controls.Primitives
Imports System.Windows.Markup
Imports System.ServiceModel

Namespace FenriRaKrediet
Partial Public Class AnnualReportWindow

    ''' <summary>
    ''' Returns the element's ledger balance as a whole-number string. The result is empty when the
    ''' element has no subcodes, the period arguments are incomplete, or no balance could be
    ''' fetched.
    ''' </summary>
    Private Function HaalSaldoUitTordeLixElement(sElement As String) As String
        Dim sSubcodes As String = HaalSubcodesVanElement(sElement)
        If sSubcodes = "" Then
            Return ""
        End If
        Dim iRelatieID, iJaar, iPeriode As Integer
        ' True means the previous-period year and period are used while the previous period is
        ' displayed.
        If Not HaalTordeLixArgs(iRelatieID, iJaar, iPeriode, True) Then
            Return ""
        End If
        Dim sSaldo As String = ""
        Dim dSaldo As Double = 0
        Dim sSubcodesAftrekken As String = ""
        Dim iOmrekenfactor As Integer = 1
        Dim iSoortTelling As SoortTelling = Nothing
        HaalSubcodeGegevensVanElement(sElement, sSubcodesAftrekken, iOmrekenfactor, iSoortTelling)
        Dim arrSubcodes() As String = Split(sSubcodes, ";")
        Dim arrSubcodesAftrekken() As String = Nothing
        If sSubcodesAftrekken <> "" Then
            arrSubcodesAftrekken = Split(sSubcodesAftrekken, ";")
        End If
        ' A zero SoortTelling means the element row gave no known type. That case takes the Else
        ' branch: one combined call with no detail-level counting.
        If iSoortTelling Then
            If Not PMacc.dtDetails Is Nothing Then
                PMacc.dtDetails.Dispose()
                PMacc.dtDetails = Nothing
            End If

            dSaldo = 0
            Dim iTeller As Integer = 0

            For Each Subcode As String In arrSubcodes
                Select Case Subcode
                    Case "20410", "20420", "20510", "20910", "20920", "20930", "20940", "20950", "20960", "300370", "20370"
                        Try
                            'Van deze grootboekrekeningen 'SoortTelling' toepassen op detailniveau.
                            dSaldo += PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, {Subcode}, arrSubcodesAftrekken, RBE.Real, True, 0, iSoortTelling, True)
                            ' Counts only subcodes whose call succeeded. A failing subcode is
                            ' skipped, so the sum covers the rest.
                            iTeller += 1
                        Catch ne As NoDataException
                            'Doe niets
                        Catch ex As Exception
                            'Doe niets
                        End Try
                    Case Else
                        Try
                            dSaldo += PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, {Subcode}, arrSubcodesAftrekken, RBE.Real, True, 0, Nothing, True)
                            iTeller += 1
                        Catch ne As NoDataException
                            'Doe niets
                        Catch ex As Exception
                            'Doe niets
                        End Try
                End Select
            Next
            ' If no subcode produced a balance, the result is empty rather than "0". This keeps
            ' "no data" apart from a zero balance.
            If iTeller = 0 Then
                sSaldo = ""
            Else
                ' Rounded to a whole number after applying the factor, e.g. -1234.6 with factor 1
                ' gives "-1235".
                sSaldo = Format(dSaldo * iOmrekenfactor, "0")
            End If
        Else
            Try
                'Alle grootboekrekeningen centraal bij elkaar. Er wordt hier geen onderscheid gemaakt op detailniveau.
                dSaldo = PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, arrSubcodes, arrSubcodesAftrekken, RBE.Real, True, 0, Nothing, False)
                sSaldo = Format(dSaldo * iOmrekenfactor, "0")
            Catch ne As NoDataException
                sSaldo = ""
            Catch ex As Exception
                sSaldo = ""
            End Try
        End If

        Return sSaldo
    End Function

    Private Sub ImportDeelnemingen()

        ' Nothing is imported without an active relation; the same rule applies in the other
        ' import methods.
        If iActieveRelatieID <> 0 Then

            ' ==============
            ' Uit Deelnemingen
            ' ==============

            Dim sSql As String = PMfuncties.HaalSqlImportDeelnemingen(iActieveRelatieID)
            Dim dtDeelnemingen As New DataTable
            PMdb.GetData(sSql, dtDeelnemingen)

            If dtDeelnemingen.Rows.Count <> 0 Then

                ' An empty filter selects all rows.
                For Each drDeelneming In dtDeelnemingen.Select("")

                    ' ======================
                    ' checken percentage
                    ' ======================

                    Dim dPercentage As Double = 0
                    Try
                        dPercentage = CDbl(drDeelneming("Percentage"))
                    Catch ex As Exception
                    End Try

                    ' Only participations of 20 percent or more are imported. A null or
                    ' non-numeric Percentage leaves dPercentage at 0, so that row is skipped.
                    If dPercentage >= 20 Then

                        ' ======================
                        ' Bepalen van de velden
                        ' ======================

                        Dim sNaamDeelneming As String = ""
                        Dim sPlaatsDeelneming As String = ""
                        Dim sKvK As String = ""

                        ' Linked record: name, KvK and place come from the relation in Dochter.
                        ' Otherwise the typed-in name and place are used and KvK stays empty.
                        If CBool(drDeelneming("chkDeelnemingRecord")) Then

                            ' Op basis van record

                            Try

                                ' If a lookup here throws, the fields already read keep their
                                ' values. With a name found but a later lookup failing, the row is
                                ' still added with an empty KvK or place.
                                Dim lDochterID As Long = CLng(drDeelneming("Dochter"))
                                sNaamDeelneming = PMdb.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & lDochterID, "")
                                sKvK = PMdb.GetValue("[KvK-nummer]", "Klanten", "RelatieID=" & lDochterID, "")
                                Dim iAdresID As Integer = PMdb.GetValue("AdresID", "tblRelatieAdressen", "RelatieID=" & lDochterID & " AND AdresTypeID=1", 0)
                                sPlaatsDeelneming = PMdb.GetValue("Plaats", "tblAdressen", "ID=" & iAdresID, "")

                            Catch ex As Exception

                            End Try

                        Else

                            sNaamDeelneming = drDeelneming("txtDeelnemingNaam").ToString
                            sPlaatsDeelneming = drDeelneming("txtDeelnemingVestPlaats").ToString

                        End If

                        ' A participation without a name is not imported at all. A null
                        ' txtDeelnemingNaam gives "" through ToString.
                        If sNaamDeelneming <> "" Then


                            ' ===============================
                            ' Consolideren ja of nee
                            ' ===============================

                            Dim bConsolideren As Boolean = CBool(drDeelneming("TeCons"))

                            ' =========================================
                            ' Bepalen van belang in economisch eigenaar
                            ' =========================================

                            Dim sBelangEigenaar As String = "0" ' "" heeft geen waarde vanwege issuedate binnen FinancialPeriod. Daarom laten we dit veld nu nog leeg

                            ' Het bedrag wordt gelezen uit de tordelix.


                            If iTordeLixJaar <> 0 And iTordeLixPeriode <> 0 Then  ' Nu staat niet in geval van consolideren

                                ' 01-08-2014
                                ' haal de balance van de deelneming op als de verbinding met de TordeLix gemaakt kan worden

                                ' als dit alleen moet bij consolidatie dan moet de code in de if () then
                                Dim iSubID As Integer = 0
                                ' Any failure from here on, including a missing or non-numeric
                                ' iSubID, leaves sBelangEigenaar at "0".
                                Try

                                    iSubID = CInt(drDeelneming("iSubID"))

                                    ' iTBV 2 selects the subcode row for a consolidated
                                    ' participation and 3 for a non-consolidated one.
                                    Dim iTBV As Integer = 2
                                    If bConsolideren = False Then
                                        iTBV = 3
                                    End If

                                    Dim iSubcode As Integer = PMdb.GetValue("Subcode", "tblLeningenSubcode", "iTBV=" & iTBV & " AND SubID=" & iSubID, "0")

                                    If iSubcode <> 0 Then

                                        Dim sSubcode As String = ""
                                        ' Four consecutive subcodes starting at the stored one.
                                        ' For example, 1200 gives "1200;1201;1202;1203".
                                        sSubcode = iSubcode.ToString & ";" & (iSubcode + 1).ToString & ";" & (iSubcode + 2).ToString & ";" & (iSubcode + 3).ToString

                                        sBelangEigenaar = HaalSaldoUitTordeLixSubcodes(sSubcode)

                                        ' No data gives "" from the lookup. It is turned back into
                                        ' "0" so EntityInterestInShareCapital always holds a
                                        ' number.
                                        If sBelangEigenaar = "" Then sBelangEigenaar = "0"

                                        sSubcode = (iSubcode + 3).ToString

                                        Dim sWaardeBelangEigenaar As String = HaalSaldoUitTordeLixSubcodes(sSubcode)

                                        ' Dit veld kan opgenomen worden maar heeft geen eis voor het wezenlijk oordeel
                                        ' staat nu niet op de tblNXBRL


                                    End If

                                Catch ex As Exception

                                End Try

                            End If

                            ' ===============================
                            ' Aanvullen virtualPMdtToelichtingBalansMeervoudig
                            ' ===============================

                            Dim newRowToelichtingBalansMeervoudig As DataRow = virtualPMdtToelichtingBalansMeervoudig.NewRow
                            Dim sGUID As String = System.Guid.NewGuid.ToString
                            newRowToelichtingBalansMeervoudig("GUID") = sGUID
                            ' The row ID comes from the button name minus its first three
                            ' characters. Renaming the button changes the ID stored in every row.
                            newRowToelichtingBalansMeervoudig("ID") = cmdParticipatingInterestsDisclosureSpecification.Name.Substring(3)
                            newRowToelichtingBalansMeervoudig("EntityName") = sNaamDeelneming
                            newRowToelichtingBalansMeervoudig("EntityLocation") = sPlaatsDeelneming
                            newRowToelichtingBalansMeervoudig("RegistrationChamberOfCommerce") = sKvK
                            newRowToelichtingBalansMeervoudig("EntityInterestInShareCapital") = sBelangEigenaar ' Het belang van het aandelenkapitaal

                            ' Consolideren ja of nee
                            If bConsolideren = False Then

                                ' Reden voor niet consolideren
                                Dim sRedenNietConsolideren As String = drDeelneming("RedenNietConsolideren").ToString.Trim


                                ' Only non-consolidated participations get a reason. An empty
                                ' reason is replaced by this standard text, so the field is never
                                ' blank.
                                If sRedenNietConsolideren = "" Then

                                    sRedenNietConsolideren = "Deze deelneming betreft een andere deelneming en wordt derhalve niet opgenomen in de consolidatie"

                                End If

                                newRowToelichtingBalansMeervoudig("EntityReasonNonConsolidation") = sRedenNietConsolideren

                            End If

                            ' These columns are trimmed. A null value gives "" through ToString.
                            newRowToelichtingBalansMeervoudig("EntityLiabilityDisclosure") = drDeelneming("VermeldingAansprakelijkheidsstelling").ToString.Trim
                            newRowToelichtingBalansMeervoudig("EntityReasonDeviationNetAssetValueMethod") = drDeelneming("RedenAfwijkingVermogensmutatiemethode").ToString.Trim
                            newRowToelichtingBalansMeervoudig("EntityAdditionalDisclosure") = drDeelneming("Toelichting").ToString.Trim
                            ' Rows are only appended here, never cleared. Each call adds a new row
                            ' per qualifying participation, each with a fresh GUID.
                            virtualPMdtToelichtingBalansMeervoudig.Rows.Add(newRowToelichtingBalansMeervoudig)

                        End If

                    End If

                Next

            End If


        End If

    End Sub

    Private Sub ImportRecordOverigeGegevens()

        If iActieveRelatieID <> 0 Then

            ' ================================================================================
            ' Overige Gegevens tweede gedeelte van toelichting overig
            ' ================================================================================

            ' Dit kan het beste uitgevraagd worden in de toelichtingverwerking
            ' drie aankruisvragen over controleverklaring

            ' Pagerefnummer	Omschrijving            Waarde          Waardetype
            ' id_4      Auditor's report            Ongewijzigd     a:enumerationUnqualifiedOpinionType
            '                                       Ongewijzigd met aanhef          
            '                                       Afwijkend
            '                                       Ander	
            ' id_2      Provisions in the articles	
            '           of association relating	
            '           to profit appropriation	
            ' id_3      Results appropriation	
            '           proposal	

            txtProvisionsArticlesAssociationProfitAppropriation.Text = PMfuncties.HaalNibovOfStatutaireBepalingen(PMdb, iActieveRelatieID, True)

            Dim sSelect As String = PMfuncties.HaalSqlImportRecordOverigeGegevens(iActieveRelatieID)

            Dim rOverigeToelichting As OdbcDataReader = PMdb.GetReader(sSelect)
            Try

                ' With more than one row, each row overwrites the fields, so the last row read
                ' wins.
                While rOverigeToelichting.Read

                    ' The appropriation proposal text is only taken for legal forms other than BV
                    ' and NV. For those forms the field keeps its earlier text.
                    If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                        txtResultsAppropriationProposal.Text = rOverigeToelichting("OverigBestEenmanVof").ToString()
                    End If

                    ' Only the first set flag counts, in this order. With no flag set, the result
                    ' is index 0, the same as chkRappSamVerkl. An empty or null flag counts as not
                    ' set.
                    If rOverigeToelichting("chkRappSamVerkl").ToString.Trim <> "" AndAlso CBool(rOverigeToelichting("chkRappSamVerkl").ToString) Then

                        cmbAuditorsReportType.SelectedIndex = 0

                    ElseIf rOverigeToelichting("chkRappAccVerkl").ToString.Trim <> "" AndAlso CBool(rOverigeToelichting("chkRappAccVerkl").ToString) Then

                        cmbAuditorsReportType.SelectedIndex = 1

                    ElseIf rOverigeToelichting("chkRappBeoordVerkl").ToString.Trim <> "" AndAlso CBool(rOverigeToelichting("chkRappBeoordVerkl").ToString) Then

                        cmbAuditorsReportType.SelectedIndex = 2

                    Else

                        cmbAuditorsReportType.SelectedIndex = 0

                    End If

                End While

            Catch ex As Exception
            End Try

            ' The Try ends before this line, so the reader is closed even when a row made the loop
            ' stop early.
            rOverigeToelichting.Close()

        End If

    End Sub

    Private Sub ImportRecordOverigeToelichtingen()

        If iActieveRelatieID <> 0 Then

            ' ================================================================================
            ' Overige Gegevens eerste gedeelte van toelichting overig
            ' ================================================================================

            ' ================================================================================
            ' Pagerefnummer Omschrijving            Waarde       Waardetype
            ' ================================================================================
            ' id_5                  Number of employees	        150             Xbrli:decimalItemType
            '                       AverageNumberEmployeesYear1
            '                       AverageNumberEmployeesYear2
            ' id_6                  Number of directors in FTEs	1.00            Xbrli:decimalItemType
            '                       NumberOfDirectorsInFtesYear1
            '                       NumberOfDirectorsInFtesYear2
            ' id_7                  Number of partners in FTEs	1.00            Xbrli:decimalItemType
            '                       NumberOfPartnersInFtesYear1
            '                       NumberOfPartnersInFtesYear2
            ' id_8                  Events after balance sheet date	    	    Textblok
            '                       EventsAfterBalanceSheetDate

            ' pagerefnummer 4 kan uitgevraagd worden
            ' de rest niet
            ' er zijn 3 velden te vullen:
            ' Nr aantal werknemers N en N-1
            ' Nr aantal directie fte N en N-1
            ' Nr aantal partners fte N en N-1

            ' Macro vraagt:
            ' aantal medew jaar 1/aantal medew jaar 2
            ' overig gebeurt nb

            Dim iActieveRelID As Integer = iActieveRelatieID

            ' aantal medewerkers
            Dim iAantalMedewJaar1 As Integer = 0
            ' A missing or non-numeric value leaves the employee count at 0.
            Try
                ' 19-03-2014
                iAantalMedewJaar1 = CInt(PMdb.GetValue("AantalMedewJaar1", "tblPMReport", "RelatieID=" & iActieveRelID, 0))
            Catch ex As Exception
            End Try
            ' The whole number is shown with two decimals in the current culture, so 150 becomes
            ' "150.00" or "150,00".
            txtAverageNumberEmployees.Text = Format(iAantalMedewJaar1, "0.00").ToString

            ' overig gebeurt nb
            txtSubsequentEvents.Text = PMdb.GetValue("OverigGebeurtNB", "tblPMReport", "RelatieID=" & iActieveRelID, "")

            ' =======================
            ' Bestuur en commissarissen
            ' =======================
            ' ===
            ' BV
            ' ===

            If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then

                ' commissarissen
                Dim sSql As String = PMfuncties.HaalSqlContactpersonenFunctie(iActieveRelID, 5, 3)
                Dim dtContactpersonen As New DataTable
                PMdb.GetData(sSql, dtContactpersonen)
                For Each dr In dtContactpersonen.Select("")

                    ' Tussenvoegsels are lowercased before the surname, so "Van Der" and "Berg"
                    ' become "van der Berg". The emptiness check runs before the initials are
                    ' added, so a person with initials only is skipped.
                    Dim sNaam As String = (dr("Tussenvoegsels").ToString.ToLower & " " & dr("Achternaam")).ToString.Trim
                    If sNaam <> "" Then

                        ' Bestuurders voorletters en naam
                        sNaam = (dr("Voorletters").ToString & " " & sNaam).ToString.Trim

                        ' geboortedatum van bestuurder
                        Dim sGebDatum As String = ""
                        ' An invalid or missing birth date leaves an empty string rather than
                        ' skipping the person.
                        If IsDate(dr("Geboortedatum")) Then
                            sGebDatum = Format(dr("Geboortedatum"), "dd-MM-yyyy")
                        End If

                        Dim newRowToelichtingenOverig As DataRow = virtualPMdtOverigeToelichtingenMeervoudig.NewRow
                        Dim sGUID As String = System.Guid.NewGuid.ToString

                        newRowToelichtingenOverig("GUID") = sGUID

                        ' FunctieID 3 becomes a supervisory director. Every other function
                        ' returned by the query is stored as a managing director.
                        If dr("FunctieID") = 3 Then

                            newRowToelichtingenOverig("ID") = "SupervisoryDirectorsSpecification"
                            newRowToelichtingenOverig("SupervisoryDirectorName") = sNaam
                            newRowToelichtingenOverig("SupervisoryDirectorDateOfBirth") = sGebDatum

                        Else

                            newRowToelichtingenOverig("ID") = "ManagingDirectorsSpecification"
                            newRowToelichtingenOverig("ManagingDirectorName") = sNaam
                            newRowToelichtingenOverig("ManagingDirectorDateOfBirth") = sGebDatum

                        End If

                        ' Rows are appended to the shared table. Partner rows from the other
                        ' legal-form branch land in the same table.
                        virtualPMdtOverigeToelichtingenMeervoudig.Rows.Add(newRowToelichtingenOverig)

                    End If

                Next

                ' dit is het aantal bestuurders
                Dim iAantalBestuur As Integer = HaalAantalUitDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "ManagingDirectorsSpecification")

                ' deze eerst.
                txtNumberOfDirectorsInFTEs.Text = Format(iAantalBestuur, "0.00").ToString

            End If

            ' ===
            ' OF
            ' ===

            If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then

                ' aantal partners	
                Dim sSql As String = PMfuncties.HaalSqlContactpersonenFunctie(iActieveRelID, 8, 0)
                Dim dtContactpersonen As New DataTable
                PMdb.GetData(sSql, dtContactpersonen)
                For Each dr In dtContactpersonen.Select("")

                    ' Unlike the director branch, Tussenvoegsels are not lowercased here.
                    Dim sNaam As String = (dr("Tussenvoegsels") & " " & dr("Achternaam")).ToString.Trim
                    If sNaam <> "" Then

                        sNaam = (dr("Voorletters").ToString & " " & sNaam).ToString.Trim

                        Dim newrowToelichtingOverig As DataRow = virtualPMdtOverigeToelichtingenMeervoudig.NewRow

                        Dim sGUID As String = System.Guid.NewGuid.ToString

                        newrowToelichtingOverig("ID") = "PartnersSpecification"
                        newrowToelichtingOverig("GUID") = sGUID
                        newrowToelichtingOverig("PartnerName") = sNaam

                        ' The birth date column is only set for a valid date. Otherwise it keeps
                        ' the new row's default value.
                        If IsDate(dr("Geboortedatum")) Then
                            newrowToelichtingOverig("PartnerDateOfBirth") = Format(dr("Geboortedatum"), "dd-MM-yyyy")
                        End If
                        virtualPMdtOverigeToelichtingenMeervoudig.Rows.Add(newrowToelichtingOverig)

                    End If

                Next

                ' The partner figure is derived from the table after this loop. It is shown with
                ' two decimals in the FTE field.
                Dim iAantalPartners As Integer = HaalAantalUitDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "PartnersSpecification")

                '==========================================
                ' en dan dit veld op de toelichtingenbalans
                '==========================================

                txtNumberOfPartnersInFTEs.Text = Format(iAantalPartners, "0.00").ToString

                ' This runs only for legal forms other than BV and NV, after the partner rows and
                ' the FTE text are in place.
                GelijkTrekkenVennotenToelichtingBalans()

            End If

        End If

    End Sub

    ''' <summary>
    ''' For both the balance sheet grid and the profit and loss grid, every TextBox directly in the
    ''' grid gets the balance of the element named after it without "txt". TextBoxes nested inside
    ''' other panels are not reached. This runs without a relation check and also for the previous
    ''' period.
    ''' </summary>
    Private Sub ImportTordeLixBalansWenV()
        Dim oGrdParent As Grid = Nothing
        Dim i As Integer = 0
        For i = 1 To 2 'balans, wenv
            If i = 1 Then oGrdParent = grdBalans
            If i = 2 Then oGrdParent = grdWenv
            For Each oControl As Object In oGrdParent.Children
                If TypeOf oControl Is TextBox Then
                    Dim txtBevinding As TextBox = CType(oControl, TextBox)
                    txtBevinding.Text = HaalSaldoUitTordeLixElement(txtBevinding.Name.Substring(3))
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' For legal forms other than the two named ones, the checkbox only enables or disables the
    ''' auditor's report field. For those two forms it switches between the statement button and the
    ''' reason-for-no-report field.
    ''' </summary>
    Private Sub ZichtbaarheidOverigeGegevens()
        If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
            ' IsChecked is nullable. An indeterminate state counts as unchecked here.
            If chkOverigeGegevensVerklaring.IsChecked Then
                txtAuditorsReport_N.IsEnabled = True
            Else
                txtAuditorsReport_N.IsEnabled = False
            End If
        Else
            If chkOverigeGegevensVerklaring.IsChecked Then
                txtInfoOverigeGegevensVerklaring.Visibility = Visibility.Visible
                cmdOverigeGegevensVerklaring.Visibility = Visibility.Visible
                ' Hidden rather than Collapsed keeps the layout space, so surrounding controls do
                ' not shift when toggling.
                txtInfoAuditorsReportReasonNoReport.Visibility = Visibility.Hidden
                txtAuditorsReportReasonNoReport.Visibility = Visibility.Hidden
            Else
                txtInfoOverigeGegevensVerklaring.Visibility = Visibility.Hidden
                cmdOverigeGegevensVerklaring.Visibility = Visibility.Hidden
                txtAuditorsReportReasonNoReport.Visibility = Visibility.Visible
                txtInfoAuditorsReportReasonNoReport.Visibility = Visibility.Visible
            End If
        End If
    End Sub

    Private Sub cmdPopupOverigeGegevensLandcode_Click(sender As Object, e As RoutedEventArgs)
        ' This keeps the popup open while the modal country picker has focus.
        PopupOverigeGegevens.StaysOpen = True
        ShowPopupLandcodesListViewAlleenNaamLand(lvwOverigeGegevens, "SubsidiariesCountry")
        PopupOverigeGegevens.StaysOpen = False
    End Sub

    Private Sub txtDateOfBirthDirector_LostFocus(sender As Object, e As RoutedEventArgs)
        Try
            Dim myTextBox = DirectCast(sender, TextBox)
            myTextBox.Text = Convert.ToDateTime(myTextBox.Text).ToString(sFormaatDatum)
        Catch ex As Exception
        End Try
        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtOverigeToelichtingenMeervoudig, Nothing, PopupOverigeToelichtingen, Nothing)
    End Sub

    Private Sub txtOverigeGegevensWaarde_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtOverigeGegevensMeervoudig, Nothing, PopupOverigeGegevens, Nothing)
    End Sub

    Private Sub txtOverigeToelichtingenWaarde_LostFocus(sender As Object, e As RoutedEventArgs)
        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtOverigeToelichtingenMeervoudig, Nothing, PopupOverigeToelichtingen, Nothing)
    End Sub

    Private Sub txtToelichtingWenvWaarde_LostFocus(sender As Object, e As RoutedEventArgs)
        ' No branch of ShowJuistePopup covers the Wenv list, so this handler has to set currentID
        ' itself.
        currentID = sToelichtingWenvMeervoudigID
        currentTextBox = DirectCast(sender, TextBox)
        CheckDataIndividueleTextBox(virtualPMdtToelichtingWenvMeervoudig, Nothing, Nothing, lvwToelichtingWenvActiviteiten)
    End Sub

    ''' <summary>
    ''' Keeps the partner rows in the equity notes in line with the partner list. Both tables are
    ''' linked by family name, not by GUID, and the same pass runs for the current and the previous
    ''' period tables. Example: partners "Jansen" and "Smit" with equity rows "Jansen" and "Bakker"
    ''' leave equity rows "Jansen" and "Smit".
    ''' </summary>
    Private Sub GelijkTrekkenVennotenToelichtingBalans()
        Dim sIDpersonnalCircumstances As String
        Dim sIDEquity As String
        Dim sFamilyNamepersonnalCircumstances As String
        Dim sFamilyNameEquity As String

        Dim pmDatatabletje As DataTable

        ' The IDs are the button names without their first three characters, so renaming either
        ' button changes which rows are linked. A name shorter than three characters makes
        ' Substring throw.
        sIDpersonnalCircumstances = cmdPartnersSpecification.Name.Substring(3)
        sIDEquity = cmdEquityBusinessNaturalPersonSpecification.Name.Substring(3)

        sFamilyNamepersonnalCircumstances = ""
        sFamilyNameEquity = ""
        pmDatatabletje = Nothing

        For i As Integer = 1 To 2

            If i = 1 Then
                pmDatatabletje = virtualPMdtToelichtingBalansMeervoudig
            ElseIf i = 2 Then
                pmDatatabletje = virtualPMdtToelichtingBalansMeervoudigVorigePeriode
            End If

            ' First pass: an equity row whose trimmed family name matches no partner row is
            ' deleted. Deleted rows drop out of later Select calls, so the second pass cannot
            ' match them.
            For Each dr As DataRow In pmDatatabletje.Select("ID='" & sIDEquity & "'")
                Dim drBestaatAl As Boolean = False

                ' The trimmed name is written back into the row, so leading and trailing spaces
                ' are removed for good rather than only ignored in the comparison.
                dr("bank_PartnerName") = dr("bank_PartnerName").ToString.Trim
                sFamilyNameEquity = dr("bank_PartnerName").ToString

                For Each drpersonnalCircumstances As DataRow In virtualPMdtOverigeToelichtingenMeervoudig.Select("ID='" & sIDpersonnalCircumstances & "'")
                    drpersonnalCircumstances("FamilyName") = drpersonnalCircumstances("FamilyName").ToString.Trim
                    sFamilyNamepersonnalCircumstances = drpersonnalCircumstances("FamilyName").ToString
                    If sFamilyNamepersonnalCircumstances = sFamilyNameEquity Then
                        drBestaatAl = True
                        Exit For
                    End If
                Next
                If Not drBestaatAl Then
                    'Toelichting Balans niet aanwezig dus verwijderen
                    dr.Delete()
                End If

            Next

            ' Second pass: each partner with no matching equity row gets a new row with a fresh
            ' GUID. Select runs again for every partner, so a name that appears twice in the
            ' partner list ends up with only one equity row.
            For Each drpersonnalCircumstances As DataRow In virtualPMdtOverigeToelichtingenMeervoudig.Select("ID='" & sIDpersonnalCircumstances & "'")

                Dim drBestaatAl As Boolean = False

                drpersonnalCircumstances("FamilyName") = drpersonnalCircumstances("FamilyName").ToString.Trim
                sFamilyNamepersonnalCircumstances = drpersonnalCircumstances("FamilyName").ToString

                For Each dr As DataRow In pmDatatabletje.Select("ID='" & sIDEquity & "'")

                    dr("bank_PartnerName") = dr("bank_PartnerName").ToString.Trim
                    sFamilyNameEquity = dr("bank_PartnerName").ToString

                    If sFamilyNameEquity = sFamilyNamepersonnalCircumstances Then
                        drBestaatAl = True
                        Exit For
                    End If
                Next
                ' A partner with an empty family name is never copied. An equity row with an empty
                ' name does survive the first pass when such a partner exists.
                If Not drBestaatAl And Not sFamilyNamepersonnalCircumstances = "" Then
                    'Toelichting Balans niet aanwezig dus toevoegen
                    Dim dr As DataRow = pmDatatabletje.NewRow
                    Dim sGUID As String = Guid.NewGuid.ToString

                    dr.Item("ID") = sIDEquity
                    dr.Item("GUID") = sGUID
                    dr.Item("bank_PartnerName") = sFamilyNamepersonnalCircumstances

                    pmDatatabletje.Rows.Add(dr)

                End If
            Next
        Next

    End Sub

    Private Function HaalSaldoUitTordeLixSubcodes(sSubcodes As String) As String
        If sSubcodes = "" Then
            Return ""
        End If
        Dim iRelatieID, iJaar, iPeriode As Integer
        If Not HaalTordeLixArgs(iRelatieID, iJaar, iPeriode, False) Then
            Return ""
        End If
        Dim sSaldo As String = ""
        Dim arrSubcodes() As String = Split(sSubcodes, ";")
        Try
            sSaldo = Format(PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, arrSubcodes, True), "0")
        Catch ne As NoDataException
            sSaldo = ""
        Catch ex As Exception
            sSaldo = ""
        End Try

        Return sSaldo
    End Function

    ''' <summary>
    ''' Leaves the ByRef values as passed in when the element is not found. It does the same when
    ''' the factor is not an integer or the SoortTelling text is empty or unknown. The caller's
    ''' defaults are factor 1 and no SoortTelling.
    ''' </summary>
    Private Sub HaalSubcodeGegevensVanElement(sElement As String, ByRef sSubcodesAf As String, ByRef iOmrekenfactor As Integer, ByRef iSoortTelling As SoortTelling)
        Dim drRows() As DataRow = PMfuncties.PMdtElementen.Select("ID='" & sElement & "'")
        If drRows.Count <> 0 Then
            Dim dr As DataRow = drRows.First
            sSubcodesAf = dr.Item("SubcodesNegeren").ToString
            Try
                iOmrekenfactor = CType(dr.Item("Omrekenfactor").ToString, Integer)
            Catch ex As Exception
            End Try
            Try
                Dim sSoortTelling As String = dr.Item("SoortTelling").ToString
                If sSoortTelling <> "" Then
                    Select Case sSoortTelling
                        Case "PositiefIndividueel"
                            iSoortTelling = SoortTelling.PositiefIndividueel
                        Case "PositiefGroep"
                            iSoortTelling = SoortTelling.PositiefGroep
                        Case "NegatiefIndividueel"
                            iSoortTelling = SoortTelling.NegatiefIndividueel
                        Case "NegatiefGroep"
                            iSoortTelling = SoortTelling.NegatiefGroep
                    End Select
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Function HaalSubcodesVanElement(sElement As String) As String
        Dim drRows() As DataRow = PMfuncties.PMdtElementen.Select("ID='" & sElement & "'")
        If drRows.Count = 0 Then
            Return ""
        End If
        ' Only the first matching element row is used.
        Return drRows.First.Item("Subcodes").ToString
    End Function

    ''' <summary>
    ''' Fills the active relation, year and period. The previous-period pair is used only when the
    ''' flag is passed and bVorigePeriode is set. Returns False if any of the three is zero, and
    ''' callers then return an empty string.
    ''' </summary>
    Private Function HaalTordeLixArgs(ByRef iRelatieID As Integer, ByRef iJaar As Integer, ByRef iPeriode As Integer, Optional bExplicietVorigePeriodeIndienVorigePeriode As Boolean = False) As Boolean
        iRelatieID = iActieveRelatieID
        iJaar = iTordeLixJaar
        iPeriode = iTordeLixPeriode
        If bExplicietVorigePeriodeIndienVorigePeriode And bVorigePeriode Then
            iJaar = iTordeLixJaarVorig
            iPeriode = iTordeLixPeriodeVorig
        End If
        If iRelatieID = 0 Or iJaar = 0 Or iPeriode = 0 Then Return False
        Return True
    End Function

    Private Sub ShowPopupLandcodesListViewAlleenNaamLand(ByVal lvw As ListView, ByVal sKolom As String)
        Dim row As DataRow = Nothing
        Dim sLandcodeFromRow As String = ""
        Try
            row = PMmisc.GetSelectedDataRowFromListView(lvw)
            sLandcodeFromRow = PMmisc.GetValueFromSelectedRow(row, sKolom)
        Catch ex As Exception
        End Try
        ' With no selected row, or when the lookup threw, nothing happens.
        If row IsNot Nothing Then
            Dim sLandcode As String = ""
            If sLandcodeFromRow <> "" Then
                ' Quotes are doubled for the filter syntax. The exact comparison below is there
                ' because Select matches case-insensitively on a default DataTable.
                For Each row2 As DataRow In PMfuncties.PMdtLandCodes.Select("Naam='" & sLandcodeFromRow.Replace("'", "''") & "'")
                    If row2("Naam").ToString = sLandcodeFromRow Then
                        sLandcode = row2("Alpha3").ToString
                        Exit For
                    End If
                Next row2
            End If
            ' The picker is placed 20 to the right of the mouse and 180 above it.
            Dim ppPlace As System.Windows.Point = Me.PointToScreen(Mouse.GetPosition(CType(Me, IInputElement)))
            Dim myLandcodes As New LandcodePicker(sLandcode)
            myLandcodes.Left = ppPlace.X + 20
            myLandcodes.Top = ppPlace.Y - 180
            ' This filter stays on the shared country table's default view after the picker
            ' closes.
            PMfuncties.PMdtLandCodes.DefaultView.RowFilter = "Type=1"
            myLandcodes.lvwLandcodes.DataContext = PMfuncties.PMdtLandCodes
            Me.Opacity = 0.8
            myLandcodes.ShowDialog()
            Me.Opacity = 1
            sLandcode = myLandcodes.sLandcode
            ' From here on, an empty name means the column will be cleared.
            sLandcodeFromRow = ""

            ' The picker reports cancel with this value, and the row is then left unchanged.
            If sLandcode = "Annuleren" Then Exit Sub
            If sLandcode <> "" Then
                ' An empty code, or one not found among Type=1 rows, clears the country column.
                For Each row2 As DataRow In PMfuncties.PMdtLandCodes.Select("Type=1")
                    If row2("Alpha3").ToString = sLandcode Then
                        sLandcodeFromRow = row2("Naam").ToString
                        Exit For
                    End If
                Next
            End If
            row(sKolom) = sLandcodeFromRow
        End If
    End Sub

End Class
End Namespace
