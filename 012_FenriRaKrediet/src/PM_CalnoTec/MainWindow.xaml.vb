Imports System.Data.Odbc
Imports System.Math
Imports System.Windows
Imports System.Windows.Controls
Imports BRANODEX
Imports BRANODEX.Accountancy
Imports BRANODEX.CompositeControls.Business
Imports BRANODEX.Configuration
Imports BRANODEX.Controls
Imports BRANODEX.Domain
Imports BRANODEX.Services

Namespace PM_CalnoTec
Partial Public Class AnnualReportWindow
    Inherits Window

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
                    ' is index 0, the same as chkRappSamVerkl. An empty or null flag makes
                    ' CBool("") throw, the Catch ends the loop, and the combobox keeps whatever it
                    ' showed before.
                    If CBool(rOverigeToelichting("chkRappSamVerkl").ToString) Then

                        cmbAuditorsReportType.SelectedIndex = 0

                    ElseIf CBool(rOverigeToelichting("chkRappAccVerkl").ToString) Then

                        cmbAuditorsReportType.SelectedIndex = 1

                    ElseIf CBool(rOverigeToelichting("chkRappBeoordVerkl").ToString) Then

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

    Private Sub ImportTordeLixBalansWenV()

        ' =====================
        ' dit zal een hele rits zijn
        ' =====================

        ' het zijn textboxes die recursief gevonden moeten worden door de grid van de balans en de winst- en verliesrekening
        ' de textboxes moeten de sNaam.Substring(3) meekrijgen want daarop werken we.
        ' daaruit wil ik ook de omrekenfactor tevoorschijn halen


        Dim oTemp As Grid = Nothing
        ' The upper bound must match the number of Case branches. A missing Case would leave oTemp
        ' on the previous grid and fill it a second time.
        For i = 1 To 15
            Select Case i
                Case 1 : oTemp = grdBalans
                Case 2 : oTemp = grdWenv

                Case 3 : oTemp = grdPopupToelichtingBalansOverigeEffecten
                Case 4 : oTemp = grdPopupToelichtingBalansHandelsvorderingen
                Case 5 : oTemp = grdPopupToelichtingBalansAandelenkapitaal
                Case 6 : oTemp = grdPopupToelichtingBalansHandelscrediteuren

                Case 7 : oTemp = grdPopupToelichtingWenVOverigeBedrijfsopbrengsten
                Case 8 : oTemp = grdPopupToelichtingWenVKostenUitbesteedWerk
                Case 9 : oTemp = grdPopupToelichtingWenVLonenEnSalarissen
                Case 10 : oTemp = grdPopupToelichtingWenVAfschrijvingenIvaMva
                Case 11 : oTemp = grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva
                Case 12 : oTemp = grdPopupToelichtingWenVOverigeBedrijfskosten
                Case 13 : oTemp = grdPopupToelichtingWenVRentebaten
                Case 14 : oTemp = grdPopupToelichtingWenVRentelasten
                Case 15 : oTemp = grdPopupToelichtingWenVAandeelResultaatDeelnemingen

            End Select

            ' Children only holds the grid's direct children. A TextBox nested inside another
            ' panel in these grids is not filled.
            For Each oChild In oTemp.Children
                If TypeOf oChild Is TextBox Then
                    Dim oTextBox As TextBox = CType(oChild, TextBox)

                    ' Every direct TextBox is overwritten, including ones with no element or no
                    ' data, which become "". The name must be at least three characters long;
                    ' "txtX" is looked up as element "X".
                    oTextBox.Text = HaalSaldoUitTordeLixElement(oTextBox.Name.Substring(3))

                End If

            Next

        Next


    End Sub

    Private Function HaalSaldoUitTordeLixElement(ByVal sElement As String) As String

        ' ==================================================================================
        ' De argumenten bestaan uit 
        ' sElement is f.i. grdPopupToelichtingBalansHandelscrediteuren 
        ' de toevoeging Elm waardoor de controlenaam verkregen wordt.

        ' het resultaat bestaat uit 
        ' het saldo uit de tordelix tegen de parameters.

        ' ==================================================================================

        Dim sSubcodes As String = HaalSubcodesVanElement(sElement)

        If sSubcodes = "" Then Return ""

        Dim iRelatieID As Integer = 0 ' van het element
        Dim iJaar As Integer = 0 ' van het element
        Dim iPeriode As Integer = 0 ' van het element

        ' True means the previous-period year and period are used whenever bVorigePeriode is set.
        If HaalTordeLixArgs(iRelatieID, iJaar, iPeriode, True) = False Then Return ""


        Dim sSaldo As String = ""
        Dim dSaldo As Double = 0
        Dim sSubcodesAf As String = ""
        Dim iOmrekenfactor As Integer = 1
        Dim iSoortTelling As Accountancy.SoortTelling = Nothing
        Dim sOmschrijving As String = ""

        ' Values not found keep the defaults above: no SubcodesNegeren, factor 1, no SoortTelling
        ' and an empty description.
        HaalSubcodeGegevensVanElement(sElement, sSubcodesAf, iOmrekenfactor, iSoortTelling, sOmschrijving)

        ZetToolTipEnOmschrijvingTordeLixElement(sSubcodes, sSubcodesAf, iOmrekenfactor, iSoortTelling, sOmschrijving)

        Dim aSubcodes() As String = Split(sSubcodes, ";")
        Dim aSubcodesNegeren() As String = Nothing
        If sSubcodesAf <> "" Then
            aSubcodesNegeren = Split(sSubcodesAf, ";")
        End If

        ' An enum variable compared with Nothing is compared with its zero value. A SoortTelling
        ' of 0, or one left unset because the element had no recognised text, takes the
        ' single-call path below.
        If iSoortTelling <> Nothing Then
            ' dan doen we een saldo per subcode omdat NET(1 of 3) bepaald moet worden
            ' het is niet zo dat GET(2) mis gaat, maar het wordt dubbel geteld.
            ' als het hierna nog in een testomgeving gedaan moet worden, kijk dan of de waarde van GET(2) mis gaat.

            If Not PMacc.dtDetails Is Nothing Then
                PMacc.dtDetails.Dispose()
                PMacc.dtDetails = Nothing
            End If

            dSaldo = 0

            Dim iSubcodesGevonden As Integer = 0
            ' Each subcode is queried on its own. A subcode without data is skipped without losing
            ' the others.
            For Each sSubcode In aSubcodes

                Select Case sSubcode
                    Case "20410", "20420", "20510", "20910", "20920", "20930", "20940", "20950", "20960", "300370", "20370"
                        ' deze velden mogen geen NET(108) hebben, alleen GET(108)
                        ' daarom moet hier een exception op gezet worden.
                        Try
                            dSaldo += PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, {sSubcode}, aSubcodesNegeren, RBE.Inclusief_REOB, True, 0, iSoortTelling, True)
                            iSubcodesGevonden += 1
                        Catch ex As NoDataException
                        Catch ex As Exception
                        End Try

                    Case Else
                        Try
                            dSaldo += PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, {sSubcode}, aSubcodesNegeren, RBE.Inclusief_REOB, True, 0, SoortTelling.Geen, True)
                            iSubcodesGevonden += 1
                        Catch ex As NoDataException
                        Catch ex As Exception
                        End Try


                End Select
            Next
            ' No subcode with data gives "" rather than "0", so an empty field means no data and
            ' "0" means a zero balance.
            If iSubcodesGevonden = 0 Then
                sSaldo = ""
            Else
                ' The balance is scaled and then rounded to whole units. 12.3456 with factor 1000
                ' gives "12346".
                sSaldo = Format(dSaldo * iOmrekenfactor, "0")
            End If


        Else
            Try
                ' All subcodes go in one call here, and no data at all gives "".
                dSaldo = PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, aSubcodes, aSubcodesNegeren, RBE.Inclusief_REOB, True, 0, SoortTelling.Geen, False)
                sSaldo = Format(dSaldo * iOmrekenfactor, "0")
            Catch ex As Accountancy.NoDataException
                sSaldo = ""
            Catch ex As Exception
                sSaldo = ""
            End Try
        End If

        Return sSaldo

    End Function

    ''' <summary>
    ''' This always uses the current period, even when bVorigePeriode is set, because
    ''' HaalTordeLixArgs is called with False. The balance is rounded to whole units and not
    ''' scaled.
    ''' </summary>
    Private Function HaalSaldoUitTordeLixSubcodes(ByVal sSubcodes As String) As String

        ' =========================
        ' isSubcodes is een string van maximaal 16 subcodes gescheiden door ;
        ' =========================

        If sSubcodes = "" Then Return ""


        Dim iRelatieID As Integer = 0 ' van het element
        Dim iJaar As Integer = 0 ' van het element
        Dim iPeriode As Integer = 0 ' van het element

        If HaalTordeLixArgs(iRelatieID, iJaar, iPeriode, False) = False Then Return ""


        Dim sSaldo As String = ""

        ' dit zijn gewoon alle subcodes van een element divided by ; (maximaal 4)
        Dim aSubcodes() As String = Split(sSubcodes, ";")

        Try

            ' hier moet GET() Worden opgehaald en dan niet geschaald worden met 1000
            ' uit onderzoek blijkt dat de PMacc.GetSaldo() eliminatieboeking_REOB_V_berekend initieel 1000 schaalt
            ' er is niets meer aan te doen.
            ' daarom deze aan/uit mogelijkheid om een GET() te doen.
            ' en dat zal dan wel met een FileScale van 0 moeten gebeuren.
            ' nog kijken hoe hier in SaveItemInQuotedString op ingespeeld moet worden.
            ' en aan de andere kant maakt het voor NXBRL eigenlijk niets uit wat de filescale is,
            ' enkel voor onszelfs toch maar niet meer doen om geen schaalproblemen te krijgen bij de ratiocalculation.

            sSaldo = Format(PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, aSubcodes, True), "0")
            ' was false, moet dus true want geen RBE

        Catch ex As Accountancy.NoDataException
            sSaldo = ""
        Catch ex As Exception
            sSaldo = ""
        End Try

        Return sSaldo

    End Function

    ''' <summary>
    ''' Fills the current relation, year and period. It switches to the previous year and period
    ''' only when both the argument and bVorigePeriode are True.
    ''' </summary>
    Private Function HaalTordeLixArgs(ByRef iRelatieID As Integer, ByRef iJaar As Integer, ByRef iPeriode As Integer, Optional ByVal bExplicietVorigePeriodeIndienVorigePeriode As Boolean = False) As Boolean

        ' ==================
        ' het enige wat hier hoeft te gebeuren is de argumenten invullen
        ' ==================

        ' de rest moet in de inlesingsprocedure zelf gebeuren.

        ' strikje.
        ' kan zijn dat ik hier 3 varianten heb
        ' deze wordt de 3de, met heel veel andere overbodige if's
        ' een nieuwe variant maken op de drie utility functies.

        iRelatieID = iActieveRelatieID
        iJaar = iTordeLixJaar
        iPeriode = iTordeLixPeriode

        If bExplicietVorigePeriodeIndienVorigePeriode = True And bVorigePeriode = True Then
            iJaar = iTordeLixJaarVorig
            iPeriode = iTordeLixPeriodeVorig
        End If

        ' Returns False when any value is 0, including a previous period that was requested but is
        ' not set, even if the current period is set.
        If iRelatieID = 0 Or iJaar = 0 Or iPeriode = 0 Then
            Return False

        Else
            Return True

        End If


    End Function


    Private Function HaalSubcodesVanElement(ByVal sElement As String) As String

        ' ========================
        ' laadt de subcodes uit het PMdtElementen adhv de naam
        ' ========================

        Dim aRows() As DataRow = PMfuncties.PMdtElementen.Select("ID='" & sElement & "'")

        If aRows.Count = 0 Then

            Return ""

        End If

        ' If several element rows share this ID, only the first is used.
        Return aRows.First.Item("Subcodes").ToString

    End Function

    Private Sub HaalSubcodeGegevensVanElement(ByVal sElement As String, ByRef sSubcodesAf As String, ByRef iOmrekenfactor As Integer, ByRef iSoortTelling As Accountancy.SoortTelling, ByRef sOmschrijving As String)

        ' ========================
        ' laadt de SubcodesAf, Omrekenfactor en SoortTelling adhv de naam uit het PMdtElementen
        ' het laden gaat via de argumenten want een sub kan al maar 1 waarde teruggeven.
        ' deze kunnen later nog gebruikt worden.
        ' ========================

        Dim aRows() As DataRow = PMfuncties.PMdtElementen.Select("ID='" & sElement & "'")

        If aRows.Count = 0 Then

            ' With no matching element, the ByRef arguments keep the caller's values.
            Exit Sub

        Else

            ' in principe moet de iSoortTelling of een leeg veld geven of iets.

            With aRows.First
                sSubcodesAf = .Item("SubcodesNegeren").ToString()
                sOmschrijving = .Item("Omschrijving").ToString

                Try
                    ' An empty or non-numeric Omrekenfactor leaves the caller's value, which is 1
                    ' in HaalSaldoUitTordeLixElement.
                    iOmrekenfactor = CInt(.Item("Omrekenfactor").ToString)
                Catch ex As Exception
                End Try

                Try
                    Dim sTemp As String = .Item("SoortTelling").ToString
                    ' Text other than these four names leaves iSoortTelling unchanged.
                    If sTemp <> "" Then
                        If sTemp = "PositiefIndividueel" Then
                            iSoortTelling = Accountancy.SoortTelling.PositiefIndividueel
                        ElseIf sTemp = "PositiefGroep" Then
                            iSoortTelling = Accountancy.SoortTelling.PositiefGroep
                        ElseIf sTemp = "NegatiefIndividueel" Then
                            iSoortTelling = Accountancy.SoortTelling.NegatiefIndividueel
                        ElseIf sTemp = "NegatiefGroep" Then
                            iSoortTelling = Accountancy.SoortTelling.NegatiefGroep
                        End If

                    End If
                Catch ex As Exception
                End Try

            End With

        End If

    End Sub

    Private Sub chkToonAlle_Click(sender As Object, e As RoutedEventArgs)

        If iActieveRapportage <> 0 Then

            Dim rdbZender As RadioButton = sender
            Dim bZenderVerzonden As Boolean = False

            If rdbZender.Name = chkToonVerzonden.Name Then
                bZenderVerzonden = True
            End If

            ' Exceptions while filling the list are swallowed. chkToonAlle may already have been
            ' changed by then.
            Try

                ' And binds tighter than Or in Visual Basic, so this branch runs when bVerzonden
                ' equals bZenderVerzonden: both True or both False. The first branch is tested
                ' before it, so chkToonAlle unchecked with bVerzonden True and a non-sent sender
                ' never reaches here.
                If chkToonAlle.IsChecked = False And bVerzonden = True And bZenderVerzonden = False Then
                    ' toon alleen de openstaande klanten
                    VulKlantenLijst(False, False)

                ElseIf bVerzonden = True And bZenderVerzonden = True Or bVerzonden = False And bZenderVerzonden = False Then
                    ' toon alleen verzonden klanten
                    VulKlantenLijst(True, False)

                Else
                    ' A False result leads to switching on chkToonAlle and refilling only when the
                    ' sender is chkToonVerzonden.
                    If VulKlantenLijst(False, True) = False Then

                        ' als hieruit geen verzonden rapportages gekomen zijn dan moet chktoonalle aangevinkt worden
                        ' let op dat bovenstaande aanname werkt.
                        If rdbZender.Name = chkToonVerzonden.Name Then
                            chkToonAlle.IsChecked = True
                            VulKlantenLijst(True, False)

                        End If

                    End If

                End If

            Catch ex As Exception

            End Try

        Else

            ' Without an active report, this list is filled whichever button was clicked.
            VulKlantenLijst(False, False)

        End If

    End Sub

End Class
End Namespace
