' Fills the notes window with data for the active relation (iActieveRelatieID), taken from the
' database and from TordeLix balances. The ImportRecord methods and ImportDeelnemingen return at
' once when no relation is active; the TordeLix methods other than ImportTordeLixBalansWenV return
' when bVorigePeriode is True. Single values go straight into text boxes. Rows that repeat
' (participating interests, the profit-and-loss operation, directors, supervisory directors,
' partners) are added to the virtual "Meervoudig" tables, each with a new GUID and an ID that
' names its group. ImportRecordToelichtingBalans ends by calling ImportDeelnemingen. Most read and
' convert errors are caught and ignored, so a failed value keeps its default or the earlier text.
Imports System.Data.Odbc
Imports System.Windows.Controls

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow4
    Inherits System.Windows.Window

#Region " Variables "

#End Region

#Region " Controls "

    ''' <summary>
    ''' ImportRecordToelichtingWenv copies whatever this box holds when it runs into the
    ''' NameOperation column, so the box must be filled before that call.
    ''' </summary>
    Friend WithEvents txtDescriptionMostImportantActivitiesLegalEntity As TextBox
    ''' <summary>
    ''' The name of this button without its "cmd" prefix becomes the row ID of participating
    ''' interests marked TeCons, so renaming the control changes the stored ID.
    ''' </summary>
    Friend WithEvents cmdParticipatingInterestParentCompanyFullyLiablePresentation As Button
    ''' <summary>
    ''' Without its "cmd" prefix, this button's name is the row ID of participating interests not
    ''' marked TeCons; renaming the control changes that ID.
    ''' </summary>
    Friend WithEvents cmdParticipatingInterestsParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipPresentation As Button
    Friend WithEvents txtContingentLiabilitiesDisclosures As TextBox
    Friend WithEvents txtOtherInterestSimilarIncome As TextBox
    Friend WithEvents txtParticipatingInterestsAndAffiliatedCompaniesCostsDebtsFiscal As TextBox
    Friend WithEvents txtShareholdersAndParticipantsCostsDebtsFiscal As TextBox
    Friend WithEvents txtInterestExpenditureEtcCostsDebtsFiscal As TextBox
    Friend WithEvents txtInterestExpensesRelatedToSubsidiaries As TextBox
    Friend WithEvents txtResultAssociatesRelatedToSubsidiaries As TextBox
    Friend WithEvents txtProvisionsArticlesAssociationProfitAppropriation As TextBox
    Friend WithEvents txtProfitAppropriationProposed As TextBox
    ''' <summary>
    ''' This is set only for a Besloten or Naamloze vennootschap whose chkRappSubAVA flag is on, and
    ''' it is cleared when the stored date cannot be converted.
    ''' </summary>
    Friend WithEvents txtDateOfAdoptionForIssueOfFinancialStatements As BRANODEX.DatePicker
    Friend WithEvents txtNumberOfEmployeesAverageOverPeriod As TextBox
    ''' <summary>
    ''' Shows the number of "Directors" rows in the virtual table with two decimals, so 2 rows show
    ''' as "2.00".
    ''' </summary>
    Friend WithEvents txtNumberOfDirectorsInFTEs As TextBox
#End Region

#Region " toelichting balans "

    ''' <summary>
    ''' Loads the issued share capital per share class for the active relation from a reader query,
    ''' then adds the participating interests through ImportDeelnemingen.
    ''' </summary>
    Private Sub ImportRecordToelichtingBalans()
        If iActieveRelatieID = 0 Then Exit Sub
        Dim iRelatieID As Integer = iActieveRelatieID
        ' The same helper is called with True in ImportRecordOverigeGegevens, where it fills the
        ' profit appropriation provisions instead.
        txtContingentLiabilitiesDisclosures.Text = PMfuncties.HaalNibovOfStatutaireBepalingen(PMdb, iRelatieID, False)
        Dim strSql As String = PMfuncties.HaalSqlAandelenkapitaal(iRelatieID)
        Dim Rdr2 As OdbcDataReader = PMdb.GetReader(strSql)
        Dim dblAandeelKapitaalGewoonBedrag As Double = 0
        Dim dblAandeelKapitaalPrefBedrag As Double = 0
        Dim dblAandeelKapitaalPrioriteitsBedrag As Double = 0
        Dim dblAandeelKapitaalGewoonSaldoMutaties As Double = 0
        Dim dblAandeelKapitaalPrefSaldoMutaties As Double = 0
        Dim dblAandeelKapitaalPrioriteitsSaldoMutaties As Double = 0
        ' These amounts and counts are declared outside the loop, so when a row's conversion
        ' fails, the values from the previous row stay and are written again.
        Dim iAandeelKapitaalAantalGestortPer1 As Integer = 0
        Dim iAandeelKapitaalAantalGestortPer2 As Integer = 0
        Dim sNominaal As String = ""
        Try
            ' Any error while reading ends the loop without a message, and later rows are skipped;
            ' Close below still runs because it sits outside this Try.
            While Rdr2.Read()
                'br. 8,b
                sNominaal = Rdr2("txtNominaal").ToString()
                ' When several rows are read, the last non-empty nominal text wins.
                If sNominaal <> "" Then txtIssuedCapitalDisclosures.Text = sNominaal
                'gewone aandelen
                Try
                    ' The string is converted to Double implicitly; a value that cannot be
                    ' converted jumps to the Catch before any amount for this class changes.
                    Dim dblBedrag As Double = Rdr2("txtAandeelWaardeGewoon").ToString()
                    iAandeelKapitaalAantalGestortPer1 = CInt(Rdr2("txtAandeelGestortPer1Gewoon").ToString())
                    iAandeelKapitaalAantalGestortPer2 = CInt(Rdr2("txtAandeelGestortPer2Gewoon").ToString())
                    ' Amount is value per share times shares paid at the first date, and changes
                    ' use the difference between the two dates: value 100, 50 and 40 shares give
                    ' 5000 and 1000.
                    dblAandeelKapitaalGewoonBedrag = dblBedrag * iAandeelKapitaalAantalGestortPer1
                    dblAandeelKapitaalGewoonSaldoMutaties = dblBedrag * (iAandeelKapitaalAantalGestortPer1 - iAandeelKapitaalAantalGestortPer2)
                Catch ex As Exception
                End Try
                ' When both amounts are zero, the boxes keep their earlier text; otherwise Format
                ' "0" rounds to whole units.
                If dblAandeelKapitaalGewoonBedrag <> 0 Or dblAandeelKapitaalGewoonSaldoMutaties <> 0 Then
                    txtAmountOfShareCapitalForClassOfOrdinaryShareCapital.Text = Format(dblAandeelKapitaalGewoonBedrag, "0")
                    txtChangesInShareCapitalOrdinaryShares.Text = Format(dblAandeelKapitaalGewoonSaldoMutaties, "0")
                End If
                'preferente aandelen
                Try
                    ' Preference shares follow the same calculation and error rule as ordinary
                    ' shares, each from its own columns.
                    Dim dblBedrag As Double = Rdr2("txtAandeelWaardePref").ToString()
                    iAandeelKapitaalAantalGestortPer1 = CInt(Rdr2("txtAandeelGestortPer1Pref").ToString())
                    iAandeelKapitaalAantalGestortPer2 = CInt(Rdr2("txtAandeelGestortPer2Pref").ToString())
                    dblAandeelKapitaalPrefBedrag = dblBedrag * iAandeelKapitaalAantalGestortPer1
                    dblAandeelKapitaalPrefSaldoMutaties = dblBedrag * (iAandeelKapitaalAantalGestortPer1 - iAandeelKapitaalAantalGestortPer2)
                Catch ex As Exception
                End Try
                If dblAandeelKapitaalPrefBedrag <> 0 Or dblAandeelKapitaalPrefSaldoMutaties <> 0 Then
                    txtAmountOfShareCapitalForClassOfPreferenceShareCapital.Text = Format(dblAandeelKapitaalPrefBedrag, "0")
                    txtChangesInShareCapitalPreferenceShares.Text = Format(dblAandeelKapitaalPrefSaldoMutaties, "0")
                End If
                'prioriteitsaandelen
                Try
                    ' Priority shares use the same calculation; a failure leaves the previous
                    ' priority values in place.
                    Dim dblBedrag As Double = Rdr2("txtAandeelWaardePrior").ToString()
                    iAandeelKapitaalAantalGestortPer1 = CInt(Rdr2("txtAandeelGestortPer1Prior").ToString())
                    iAandeelKapitaalAantalGestortPer2 = CInt(Rdr2("txtAandeelGestortPer2Prior").ToString())
                    dblAandeelKapitaalPrioriteitsBedrag = dblBedrag * iAandeelKapitaalAantalGestortPer1
                    dblAandeelKapitaalPrioriteitsSaldoMutaties = dblBedrag * (iAandeelKapitaalAantalGestortPer1 - iAandeelKapitaalAantalGestortPer2)
                Catch ex As Exception
                End Try
                If dblAandeelKapitaalPrioriteitsBedrag <> 0 Or dblAandeelKapitaalPrioriteitsSaldoMutaties <> 0 Then
                    txtShareCapitalPriorityShares.Text = Format(dblAandeelKapitaalPrioriteitsBedrag, "0")
                    txtShareCapitalPrioritySharesChangesTotal.Text = Format(dblAandeelKapitaalPrioriteitsSaldoMutaties, "0")
                End If
            End While
        Catch ex As Exception
        End Try
        Rdr2.Close()
        'meervoudige toelichting deelnemingen
        ImportDeelnemingen()
    End Sub

    ''' <summary>
    ''' Builds one disclosure row for each participating interest of at least 20 percent and adds it
    ''' to virtualPMdtToelichtingBalansMeervoudig, with equity and result taken from TordeLix when a
    ''' year and period are set.
    ''' </summary>
    Private Sub ImportDeelnemingen()
        If iActieveRelatieID = 0 Then Exit Sub
        Dim strSql As String = PMfuncties.HaalSqlImportDeelnemingen(iActieveRelatieID)
        Dim PMdt As New DataTable
        PMdb.GetData(strSql, PMdt)
        If PMdt.Rows.Count <> 0 Then
            ' Select with an empty filter returns every row of the table.
            For Each rij As DataRow In PMdt.Select("")
                Dim dblPercAandelen As Double = 0
                Try
                    ' When the percentage cannot be converted, it stays 0, and the interest is
                    ' left out by the check below.
                    dblPercAandelen = CDbl(rij.Item("Percentage"))
                Catch ex As Exception
                End Try
                ' The limit includes 20 itself, so 20 is kept and 19.99 is dropped.
                If dblPercAandelen >= 20 Then
                    Dim sDeelnemingNaam As String = ""
                    Dim sDeelnemingVestPlaats As String = ""
                    Dim sDeelnemingKvKnummer As String = ""
                    Dim sDeelnemingToelichting As String = ""
                    ' For linked records, the name, KvK number and place are looked up by the
                    ' Dochter relation ID; a failing lookup stops the rest of the lookups and
                    ' leaves those fields empty.
                    If CBool(rij.Item("chkDeelnemingRecord")) = True Then 'gegevens uit tblNAW
                        Try
                            Dim iTblNAWrecID As Long = CLng(rij.Item("Dochter"))
                            sDeelnemingNaam = CStr(PMdb.GetValue("BedrijfsNaam", "tblNAW", "RelatieID=" & iTblNAWrecID, ""))
                            sDeelnemingKvKnummer = CStr(PMdb.GetValue("[KvK-nummer]", "Klanten", "RelatieID=" & iTblNAWrecID, ""))
                            ' Only the address with AdresTypeID 1 supplies the place; when no such
                            ' address exists, the default 0 is used as the address ID.
                            Dim iAdresID As Integer = CInt(PMdb.GetValue("AdresID", "tblRelatieAdressen", "RelatieID=" & iTblNAWrecID & " AND AdresTypeID=1", 0))
                            sDeelnemingVestPlaats = CStr(PMdb.GetValue("Plaats", "tblAdressen", "ID=" & iAdresID, ""))
                        Catch ex As Exception
                        End Try
                    Else
                        ' Interests entered by hand give only a name and place; their KvK number
                        ' stays empty.
                        sDeelnemingNaam = rij.Item("txtDeelnemingNaam").ToString()
                        sDeelnemingVestPlaats = rij.Item("txtDeelnemingVestPlaats").ToString()
                    End If
                    sDeelnemingToelichting = rij.Item("Toelichting").ToString().Trim()
                    ' An interest without a name adds no row at all.
                    If sDeelnemingNaam <> "" Then
                        Dim bTeCons As Boolean = CBool(rij.Item("TeCons"))
                        Dim sBVerm As String = "0" 'eigen vermogen
                        Dim sNetRes As String = "0" 'winst/verlies
                        ' Both TordeLix year and period must be non-zero; otherwise equity and
                        ' result stay "0".
                        If iTordeLixJaar <> 0 And iTordeLixPeriode <> 0 Then
                            Dim iSubID As Integer = 0
                            Try
                                iSubID = CInt(rij.Item("iSubID"))
                                ' iTBV 2 selects the subcode for TeCons interests and 3 for the
                                ' others.
                                Dim iTBV As Integer = 2
                                If bTeCons = False Then
                                    iTBV = 3
                                End If
                                Dim iSubcode As Integer = CInt(PMdb.GetValue("Subcode", "tblLeningenSubcode", "iTBV=" & iTBV & " AND SubID=" & iSubID, "0"))
                                If iSubcode <> 0 Then
                                    Dim strSubcodes As String = ""
                                    ' Equity is the balance over four consecutive subcodes:
                                    ' subcode 500 gives "500;501;502;503".
                                    strSubcodes = iSubcode.ToString & ";" & (iSubcode + 1).ToString & ";" & (iSubcode + 2).ToString & ";" & (iSubcode + 3).ToString 'eigen vermogen
                                    sBVerm = HaalSaldoUitTordeLixSubcodes(strSubcodes)
                                    If sBVerm = "" Then sBVerm = "0"
                                    ' The net result is read from the fourth subcode alone, which
                                    ' is also part of the equity sum.
                                    strSubcodes = (iSubcode + 3).ToString 'winst/verlies-rekening
                                    sNetRes = HaalSaldoUitTordeLixSubcodes(strSubcodes)
                                    If sNetRes = "" Then sNetRes = "0"
                                End If
                            Catch ex As Exception
                            End Try
                        End If
                        Dim rij1 As DataRow
                        rij1 = virtualPMdtToelichtingBalansMeervoudig.NewRow
                        Dim sGUID As String = Guid.NewGuid.ToString
                        rij1("GUID") = sGUID
                        If bTeCons = False Then
                            ' The Substring(3) call strips "cmd" from the button name to form the
                            ' group ID.
                            rij1("ID") = cmdParticipatingInterestsParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipPresentation.Name.Substring(3)
                            rij1("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipName") = sDeelnemingNaam
                            rij1("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipLocation") = sDeelnemingVestPlaats
                            rij1("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipRegistrationChamberOfCommerce") = sDeelnemingKvKnummer
                            ' The percentage is stored as a fraction with two decimals, so 35
                            ' becomes "0.35".
                            rij1("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipPercentageOwnership") = Format(dblPercAandelen / 100, "0.00")
                            rij1("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueEquity") = sBVerm
                            rij1("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipFullyProportionallyConsolidatedValuedNetEquityValueNetResult") = sNetRes
                            rij1("ParticipatingInterestParentCompanyAloneJointlyOneMoreDaughterCompaniesOwnAccountMore20PercentOwnershipAdditionalDisclosures") = sDeelnemingToelichting
                        Else
                            rij1("ID") = cmdParticipatingInterestParentCompanyFullyLiablePresentation.Name.Substring(3)
                            rij1("ParticipatingInterestParentCompanyFullyLiablePartnerName") = sDeelnemingNaam
                            rij1("ParticipatingInterestParentCompanyFullyLiablePartnerLocation") = sDeelnemingVestPlaats
                            rij1("ParticipatingInterestParentCompanyFullyLiablePartnerRegistrationChamberOfCommerce") = sDeelnemingKvKnummer
                            rij1("ParticipatingInterestParentCompanyFullyLiablePartnerPercentageOwnership") = Format(dblPercAandelen / 100, "0.00")
                            rij1("ParticipatingInterestParentCompanyFullyLiablePartnerValueEquity") = sBVerm
                            rij1("ParticipatingInterestParentCompanyFullyLiablePartnerNetResult") = sNetRes
                            rij1("ParticipatingInterestParentCompanyFullyLiablePartnerAdditionalDisclosures") = sDeelnemingToelichting
                        End If
                        ' The row is appended to the table, and nothing in this method removes
                        ' rows added earlier.
                        virtualPMdtToelichtingBalansMeervoudig.Rows.Add(rij1)
                    End If
                End If
            Next
        End If
    End Sub

#End Region

#Region " toelichting winst-en-verliesrekening "

    ''' <summary>
    ''' Adds a single profit-and-loss row that carries the current operation description under the
    ''' ID held in sToelichtingWenvMeervoudigID.
    ''' </summary>
    Private Sub ImportRecordToelichtingWenv()
        If iActieveRelatieID = 0 Then Exit Sub
        Dim rij1 As DataRow
        rij1 = virtualPMdtToelichtingWenvMeervoudig.NewRow
        Dim sGUID As String = Guid.NewGuid.ToString
        rij1("GUID") = sGUID
        rij1("ID") = sToelichtingWenvMeervoudigID
        rij1("NameOperation") = txtDescriptionMostImportantActivitiesLegalEntity.Text
        virtualPMdtToelichtingWenvMeervoudig.Rows.Add(rij1)
    End Sub

#End Region

#Region " overige toelichtingen "

    ''' <summary>
    ''' Fills employee count, events after the balance sheet date, directors and supervisory
    ''' directors, the adoption date for BV and NV, and partners for other legal forms.
    ''' </summary>
    Private Sub ImportRecordOverigeToelichtingen()
        If iActieveRelatieID = 0 Then Exit Sub
        Dim iRelatieID As Integer = iActieveRelatieID
        'AverageNumberOfEmployees
        Dim iAantalMedewerkers As Double = 0
        Try
            ' A missing or unreadable value leaves 0. The count keeps its fractional part and is
            ' shown with two decimals, e.g. 12.6 becomes "12.60".
            iAantalMedewerkers = CDbl(PMdb.GetValue("AantalMedewJaar1", "tblPMReport", "RelatieID=" & iRelatieID, 0))
        Catch ex As Exception
        End Try
        txtNumberOfEmployeesAverageOverPeriod.Text = Format(iAantalMedewerkers, "0.00").ToString
        txtDescriptionOfEventAfterBalanceSheetDate.Text = CStr(PMdb.GetValue("OverigGebeurtNB", "tblPMReport", "RelatieID=" & iRelatieID, ""))
        Dim strSql As String = PMfuncties.HaalSqlContactpersonenFunctie(iRelatieID, 5, 3)
        Dim PMdt As New DataTable
        PMdb.GetData(strSql, PMdt)
        For Each rij As DataRow In PMdt.Select("")
            'bestuurders en commissarissen
            Dim sNaam As String = (rij.Item("Tussenvoegsels").ToString.ToLower & " " & rij("Achternaam")).ToString.Trim
            If sNaam <> "" Then
                ' Initials are added only after the empty check, so initials alone never create a
                ' row.
                sNaam = (rij.Item("Voorletters").ToString & " " & sNaam).ToString.Trim
                Dim sGebDatum As String = ""
                ' A birth date that is not a valid date leaves an empty string in the row.
                If IsDate(rij("Geboortedatum")) = True Then
                    sGebDatum = Format(rij("Geboortedatum"), "dd-MM-yyyy")
                End If
                Dim rij1 As DataRow
                rij1 = virtualPMdtOverigeToelichtingenMeervoudig.NewRow
                Dim sGUID As String = Guid.NewGuid.ToString
                rij1("GUID") = sGUID
                ' FunctieID 3 goes to SupervisoryDirectors; every other function becomes a
                ' Directors row, and only Directors rows store the BSN.
                If rij("FunctieID") = 3 Then
                    'commissaris
                    rij1("ID") = "SupervisoryDirectors"
                    rij1("NameSupervisoryDirector") = sNaam
                    rij1("DateOfBirthSupervisorDirector") = sGebDatum
                Else
                    'management
                    rij1("ID") = "Directors"
                    rij1("NameDirector") = sNaam
                    rij1("DateOfBirthDirector") = sGebDatum
                    rij1("IdentificationNumberDirector") = rij.Item("BSN").ToString.Trim
                End If
                virtualPMdtOverigeToelichtingenMeervoudig.Rows.Add(rij1)
            End If
        Next
        ' The count is taken from the virtual table after the loop, so it counts the Directors
        ' rows it holds.
        Dim iAantalDirectors As Integer = HaalAantalUitDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "Directors")
        txtNumberOfDirectorsInFTEs.Text = Format(iAantalDirectors, "0.00").ToString
        'date of adoption financial statements
        If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
            If CBool(PMdb.GetValue("chkRappSubAVA", "tblPMReportOnderdelen", "RelatieID=" & iRelatieID, False)) = True Then
                Try
                    ' When the stored value is empty or not a date, CDate throws, and the Catch
                    ' clears the picker.
                    Dim dtmAVA As Date = CDate(PMdb.GetValue("txtRappSubDatumVerg", "tblPMReportOnderdelen", "RelatieID=" & iRelatieID, ""))
                    txtDateOfAdoptionForIssueOfFinancialStatements.SelectedDate = dtmAVA
                Catch ex As Exception
                    txtDateOfAdoptionForIssueOfFinancialStatements.SelectedDate = Nothing
                End Try
            End If
        End If
        'contactpersonen bij eenmanszaak en Vof
        If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
            strSql = PMfuncties.HaalSqlContactpersonenFunctie(iRelatieID, 8, 0)
            Dim PMdtPartn As New DataTable
            PMdb.GetData(strSql, PMdtPartn)
            For Each rij As DataRow In PMdtPartn.Select("")
                'Partners
                Dim sPVNaam As String = (rij("Tussenvoegsels") & " " & rij("Achternaam")).ToString.Trim
                If sPVNaam <> "" Then
                    sPVNaam = (rij.Item("Voorletters").ToString & " " & sPVNaam).ToString.Trim
                    Dim rij2 As DataRow
                    rij2 = virtualPMdtOverigeToelichtingenMeervoudig.NewRow
                    Dim sGUID As String = Guid.NewGuid.ToString
                    rij2("ID") = "Partners"
                    rij2("GUID") = sGUID
                    rij2("NamePartner") = sPVNaam
                    rij2("IdentificationNumberPartner") = rij.Item("BSN").ToString.Trim
                    ' When the birth date is invalid, the DateOfBirthPartner column is left unset
                    ' rather than given an empty string.
                    If IsDate(rij("Geboortedatum")) = True Then
                        rij2("DateOfBirthPartner") = Format(rij("Geboortedatum"), "dd-MM-yyyy")
                    End If
                    virtualPMdtOverigeToelichtingenMeervoudig.Rows.Add(rij2)
                End If
            Next
            Dim iAantalPartners As Integer = HaalAantalUitDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "Partners")
            ' Only "Partners" rows count here, formatted with two decimals like the directors.
            txtNumberOfPartnersInFTEs.Text = Format(iAantalPartners, "0.00").ToString
        End If
    End Sub

    ''' <summary>
    ''' Fills the profit appropriation provisions and, for legal forms other than BV and NV, the
    ''' proposed profit distribution from a reader query.
    ''' </summary>
    Private Sub ImportRecordOverigeGegevens()
        If iActieveRelatieID = 0 Then Exit Sub
        'statutaire bepalingen winstbestemming
        txtProvisionsArticlesAssociationProfitAppropriation.Text = PMfuncties.HaalNibovOfStatutaireBepalingen(PMdb, iActieveRelatieID, True)
        If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
            Dim strSql As String = PMfuncties.HaalSqlImportRecordOverigeGegevens(iActieveRelatieID)
            Dim Rdr2 As OdbcDataReader = PMdb.GetReader(strSql)
            Try
                ' Every row overwrites the box, so the last row read wins, and a read error leaves
                ' the text as it stands.
                While Rdr2.Read()
                    'winstverdeling
                    txtProfitAppropriationProposed.Text = Rdr2("OverigBestEenmanVof").ToString()
                End While
            Catch ex As Exception
            End Try
            Rdr2.Close()
        End If
    End Sub

#End Region

#Region " tordelix "

    ''' <summary>
    ''' Fills every TextBox that is a direct child of grdBalans and then of grdWenv with its
    ''' TordeLix balance; unlike the other TordeLix methods, it does not check bVorigePeriode.
    ''' </summary>
    Private Sub ImportTordeLixBalansWenV()
        Dim oGrdParent As Grid = Nothing
        Dim i As Integer = 0
        For i = 1 To 2 'balans, wenv
            If i = 1 Then oGrdParent = grdBalans
            If i = 2 Then oGrdParent = grdWenv
            ' Grid.Children holds only direct children, so text boxes nested inside another panel
            ' are not filled.
            For Each oControl As Object In oGrdParent.Children
                If TypeOf oControl Is TextBox Then
                    Dim txtBevinding As TextBox = CType(oControl, TextBox)
                    ' The element name is the control name without its "txt" prefix, for example
                    ' txtPensionCostsFiscal looks up "PensionCostsFiscal".
                    txtBevinding.Text = HaalSaldoUitTordeLixElement(txtBevinding.Name.Substring(3))
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Fills six legal reserve notes from TordeLix elements named after the text boxes; nothing is
    ''' imported for the previous period.
    ''' </summary>
    Private Sub ImportTordeLixToelichtingBalans()
        If bVorigePeriode = True Then Exit Sub
        'equity -> other legal reserves
        txtTransactionCostsIssuanceSharesOtherLegalReserves.Text = HaalSaldoUitTordeLixElement(txtTransactionCostsIssuanceSharesOtherLegalReserves.Name.Substring(3))
        txtContributionKindOtherLegalReserves.Text = HaalSaldoUitTordeLixElement(txtContributionKindOtherLegalReserves.Name.Substring(3))
        txtNotDeclaredResultsSubsidiariesAssociatesOtherLegalReserves.Text = HaalSaldoUitTordeLixElement(txtNotDeclaredResultsSubsidiariesAssociatesOtherLegalReserves.Name.Substring(3))
        txtResearchDevelopmentOtherLegalReserves.Text = HaalSaldoUitTordeLixElement(txtResearchDevelopmentOtherLegalReserves.Name.Substring(3))
        txtDifferenceLegallyMinimumCapitalSumPaidCapitalLegalReservesOtherLegalReserves.Text = HaalSaldoUitTordeLixElement(txtDifferenceLegallyMinimumCapitalSumPaidCapitalLegalReservesOtherLegalReserves.Name.Substring(3))
        ' The prefix strip keeps the rest of the name as it is, so this box looks up
        ' "bank_OtherLegalReserves" with its lowercase start and underscore.
        txtbank_OtherLegalReserves.Text = HaalSaldoUitTordeLixElement(txtbank_OtherLegalReserves.Name.Substring(3))
    End Sub

    ''' <summary>
    ''' Fills fourteen profit-and-loss note boxes from TordeLix elements named after the boxes, and
    ''' is skipped for the previous period.
    ''' </summary>
    Private Sub ImportTordeLixToelichtingWenv()
        If bVorigePeriode = True Then Exit Sub
        txtPensionCostsFiscal.Text = HaalSaldoUitTordeLixElement(txtPensionCostsFiscal.Name.Substring(3))
        txtOtherSocialSecurityCosts.Text = HaalSaldoUitTordeLixElement(txtOtherSocialSecurityCosts.Name.Substring(3))
        txtValuationChangeIntangibleAssets.Text = HaalSaldoUitTordeLixElement(txtValuationChangeIntangibleAssets.Name.Substring(3))
        txtValuationChangeTangibleAssets.Text = HaalSaldoUitTordeLixElement(txtValuationChangeTangibleAssets.Name.Substring(3))
        txtRevenuesReceivablesAgainstParticipatingInterestsAndAffiliatedCompaniesFiscal.Text = HaalSaldoUitTordeLixElement(txtRevenuesReceivablesAgainstParticipatingInterestsAndAffiliatedCompaniesFiscal.Name.Substring(3))
        txtRevenuesReceivablesAgainstShareholdersAndParticipantsFiscal.Text = HaalSaldoUitTordeLixElement(txtRevenuesReceivablesAgainstShareholdersAndParticipantsFiscal.Name.Substring(3))
        txtRevenuesOtherReceivablesFiscal.Text = HaalSaldoUitTordeLixElement(txtRevenuesOtherReceivablesFiscal.Name.Substring(3))
        txtInterestIncomeRelatedToSubsidiaries.Text = HaalSaldoUitTordeLixElement(txtInterestIncomeRelatedToSubsidiaries.Name.Substring(3))
        txtOtherInterestSimilarIncome.Text = HaalSaldoUitTordeLixElement(txtOtherInterestSimilarIncome.Name.Substring(3))
        txtParticipatingInterestsAndAffiliatedCompaniesCostsDebtsFiscal.Text = HaalSaldoUitTordeLixElement(txtParticipatingInterestsAndAffiliatedCompaniesCostsDebtsFiscal.Name.Substring(3))
        txtShareholdersAndParticipantsCostsDebtsFiscal.Text = HaalSaldoUitTordeLixElement(txtShareholdersAndParticipantsCostsDebtsFiscal.Name.Substring(3))
        txtInterestExpenditureEtcCostsDebtsFiscal.Text = HaalSaldoUitTordeLixElement(txtInterestExpenditureEtcCostsDebtsFiscal.Name.Substring(3))
        txtInterestExpensesRelatedToSubsidiaries.Text = HaalSaldoUitTordeLixElement(txtInterestExpensesRelatedToSubsidiaries.Name.Substring(3))
        txtResultAssociatesRelatedToSubsidiaries.Text = HaalSaldoUitTordeLixElement(txtResultAssociatesRelatedToSubsidiaries.Name.Substring(3))
    End Sub

#End Region

End Class
End Namespace
