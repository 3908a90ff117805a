' Fills parts of a credit report window from stored relation data and ledger balances, and saves
' or loads the window's report data as XML. ImportRecordOverigeToelichtingen and
' ImportRecordOverigeGegevens copy relation values into text boxes, a combo box and the in-memory
' table virtualPMdtOverigeToelichtingenMeervoudig. ImportTordeLixBalansWenV and
' ImportTordeLixPriveOpnamesEnStortingen turn text box names into element IDs and ask
' HaalSaldoUitTordeLixElement for a formatted balance. That function reads the element's settings
' from PMfuncties.PMdtElementen, gets relation, year and period from HaalTordeLixArgs, and queries
' PMacc. CheckOpslaan and OpslaanInDatabase first copy the form into PMdsXbrl and then write it to
' tblXbrlRapportage through OpslaanDataXML, while InlezenDataXML reads that XML back.
Imports BRANODEX.WindowFunctions
Imports BRANODEX.Domain
Imports PMF = BRANODEX.WindowFunctions
Imports PMW = BRANODEX.WindowSharedFunctions
Imports BRANODEX.Services
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Windows.Threading

Imports System.ComponentModel
Imports BRANODEX.Accountancy


Namespace FenriRaKrediet
Partial Public Class CreditReportWindow
    Inherits System.Windows.Window
    Implements INotifyPropertyChanged


#Region "Functions (private)"

    ''' <summary>
    ''' Fills the employee counts and builds director, supervisor or partner rows for the current
    ''' period, depending on sActieveRechtsvorm. New rows are appended to
    ''' virtualPMdtOverigeToelichtingenMeervoudig without clearing it, so the counts shown
    ''' afterwards come from HaalAantalUitDataTable over whatever rows that table holds at that
    ''' point.
    ''' </summary>
    Private Sub ImportRecordOverigeToelichtingen()

        ' A relation ID of 0 means there is no relation, so no field is touched.
        If pub_iRelatieID = 0 Then Exit Sub
        Dim iRelatieID = CInt(pub_iRelatieID)

        ' Toelichting gemiddeld aantal werknemers
        Dim iAantalMedewerkersHuidig As Integer = 0
        Dim iAantalMedewerkersVorig As Integer = 0
        ' If either read fails, both counts stay at whatever was read so far, and 0 means "leave
        ' the text boxes as they are".
        Try
            iAantalMedewerkersHuidig = CInt(PMdb.GetValue("AantalMedewJaar1", "tblPMReport",
                                                           "RelatieID=" & iRelatieID, 0))
            iAantalMedewerkersVorig = CInt(PMdb.GetValue("AantalMedewJaar2", "tblPMReport",
                                                          "RelatieID=" & iRelatieID, 0))
        Catch ex As Exception

        End Try

        ' All employees are booked as domestic. For example, 12 gives "12.00" for the total and
        ' the domestic box and "0.00" for abroad; the decimal separator follows the current
        ' culture.
        If iAantalMedewerkersHuidig <> 0 Then
            Me.txtAverageNumberEmployees.Text = Format(iAantalMedewerkersHuidig, "0.00").ToString
            Me.txtAverageNumberEmployeesNetherlands.Text = Format(iAantalMedewerkersHuidig, "0.00").ToString
            Me.txtAverageNumberEmployeesAbroad.Text = Format(0, "0.00").ToString
        End If

        If iAantalMedewerkersVorig <> 0 Then
            Me.txtAverageNumberEmployeesVorigePeriode.Text = Format(iAantalMedewerkersVorig, "0.00").ToString
            Me.txtAverageNumberEmployeesNetherlandsVorigePeriode.Text = Format(iAantalMedewerkersVorig, "0.00").ToString
            Me.txtAverageNumberEmployeesAbroadVorigePeriode.Text = Format(0, "0.00").ToString
        End If

        ' Toelichting bestuurders en commissarissen in FTE's
        '  Commissarissen
        If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
            ' Only the two legal forms tested above reach this block. The query rows may carry
            ' FunctieID 3, which is marked as supervisor below; any other FunctieID is marked as
            ' managing director.
            Dim sSQL = PMfuncties.HaalSqlContactpersonenFunctie(iRelatieID, 5, 3)
            Dim dtContactpersonenFunctie = New DataTable
            PMdb.GetData(sSQL, dtContactpersonenFunctie)
            ' An empty filter makes Select return every row of the table.
            For Each rowContactpersonenFunctie In dtContactpersonenFunctie.Select("")
                Dim sNamenPersoon As String
                Dim bIsBedrijf As Boolean
                ' A non-empty BedrijfsNaam marks the contact as a company. It then gets its
                ' company name and KvK number, and no initials or birth date. A person's name is
                ' prefix plus surname, trimmed: "van" and "Dijk" give "van Dijk", and an empty
                ' prefix gives "Dijk".
                If rowContactpersonenFunctie("BedrijfsNaam").ToString <> "" Then
                    bIsBedrijf = True
                    sNamenPersoon = rowContactpersonenFunctie("BedrijfsNaam").ToString
                Else
                    bIsBedrijf = False
                    sNamenPersoon = (rowContactpersonenFunctie("Tussenvoegsels") & " " _
                        & rowContactpersonenFunctie("Achternaam")).ToString.Trim
                End If

                ' Contacts with no usable name are skipped entirely, so they add nothing to the
                ' counts below.
                If sNamenPersoon = "" Then Continue For

                Dim newROwPMdtOverigeToelichtingenMeervoudig = virtualPMdtOverigeToelichtingenMeervoudig.NewRow()
                ' Each row gets its own new GUID, so two people with the same name still stay
                ' separate rows.
                Dim sGuid = Guid.NewGuid().ToString()
                newROwPMdtOverigeToelichtingenMeervoudig("ID") = "ManagingSupervisoryDirectorsSpecification"
                newROwPMdtOverigeToelichtingenMeervoudig("GUID") = sGuid
                newROwPMdtOverigeToelichtingenMeervoudig("IsVorigePeriode") = False
                newROwPMdtOverigeToelichtingenMeervoudig("FamilyName") = sNamenPersoon

                If Not bIsBedrijf Then
                    newROwPMdtOverigeToelichtingenMeervoudig("FirstName") = rowContactpersonenFunctie("Voorletters").ToString
                    ' A birth date that does not parse as a date leaves DateOfBirth at the column
                    ' default.
                    If IsDate(rowContactpersonenFunctie("Geboortedatum")) Then
                        newROwPMdtOverigeToelichtingenMeervoudig("DateOfBirth") = CDate(rowContactpersonenFunctie("Geboortedatum"))
                    End If
                Else
                    newROwPMdtOverigeToelichtingenMeervoudig("ManagingSupervisoryDirectorsRegistrationChamberOfCommerce") = rowContactpersonenFunctie("KvkNummer").ToString
                End If

                ' These DirectorType texts must match the filter strings passed to
                ' HaalAantalUitDataTable below exactly, or the row is left out of that count.
                If rowContactpersonenFunctie("FunctieID") = 3 Then
                    newROwPMdtOverigeToelichtingenMeervoudig("DirectorType") = "Commissaris (huidig)"
                Else
                    newROwPMdtOverigeToelichtingenMeervoudig("DirectorType") = "Bestuurder (huidig)"
                End If
                virtualPMdtOverigeToelichtingenMeervoudig.Rows.Add(newROwPMdtOverigeToelichtingenMeervoudig)
            Next

            ' Aantal beheerders in volledige dienstbetrekking (FTE’s) (huidig)
            Dim AantalManagingDirectorsFTE As Integer = HaalAantalUitDataTable(virtualPMdtOverigeToelichtingenMeervoudig,
                                                                               "ManagingSupervisoryDirectorsSpecification", " AND DirectorType='Bestuurder (huidig)'")
            ' Format "0" writes the count as a whole number, such as "2".
            Me.txtNumberOfManagingDirectorsInFTEs.Text = Format(AantalManagingDirectorsFTE, "0").ToString

            ' Aantal toezichthouders in volledige dienstbetrekking (FTE’s) (huidig)
            Dim AantalSupervisoryDirectorsFTE As Integer = HaalAantalUitDataTable(virtualPMdtOverigeToelichtingenMeervoudig,
                                                                                  "ManagingSupervisoryDirectorsSpecification", " AND DirectorType='Commissaris (huidig)'")
            Me.txtNumberOfSupervisoryDirectorsInFTEs.Text = Format(AantalSupervisoryDirectorsFTE, "0").ToString
        End If

        ' Aantal vennoten in volledige dienstbetrekking (FTE’s) (huidig)
        If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
            ' Every other legal form lists partners instead. There is no company branch here, so
            ' BedrijfsNaam is not read and KvK numbers are not stored.
            Dim sSQL = PMfuncties.HaalSqlContactpersonenFunctie(iRelatieID, 8, 0)
            Dim dtContactpersonenFunctie = New DataTable
            PMdb.GetData(sSQL, dtContactpersonenFunctie)
            For Each rowContactpersonenFunctie In dtContactpersonenFunctie.Select("")
                Dim sNamenPersoon As String = (rowContactpersonenFunctie("Tussenvoegsels") & " " _
                                             & rowContactpersonenFunctie("Achternaam")).ToString.Trim
                If sNamenPersoon <> "" Then
                    Dim sVoorletters = rowContactpersonenFunctie("Voorletters").ToString


                    Dim newROwPMdtOverigeToelichtingenMeervoudig = virtualPMdtOverigeToelichtingenMeervoudig.NewRow()
                    Dim sGuid = Guid.NewGuid().ToString()
                    newROwPMdtOverigeToelichtingenMeervoudig("ID") = "BusinessPartnersSpecification"
                    newROwPMdtOverigeToelichtingenMeervoudig("GUID") = sGuid
                    newROwPMdtOverigeToelichtingenMeervoudig("IsVorigePeriode") = False
                    newROwPMdtOverigeToelichtingenMeervoudig("FirstName") = sVoorletters
                    newROwPMdtOverigeToelichtingenMeervoudig("FamilyName") = sNamenPersoon
                    If IsDate(rowContactpersonenFunctie("Geboortedatum")) Then
                        newROwPMdtOverigeToelichtingenMeervoudig("DateOfBirth") = CDate(rowContactpersonenFunctie("Geboortedatum"))
                    End If
                    virtualPMdtOverigeToelichtingenMeervoudig.Rows.Add(newROwPMdtOverigeToelichtingenMeervoudig)
                End If
            Next

            ' An empty extra filter passes only the BusinessPartnersSpecification ID.
            Dim AantalBusinessPartnersFTE As Integer = HaalAantalUitDataTable(virtualPMdtOverigeToelichtingenMeervoudig,
                                                                               "BusinessPartnersSpecification", "")
            Me.txtNumberOfBusinessPartnersInFTEs.Text = Format(AantalBusinessPartnersFTE, "0").ToString

            ' This runs after the partner rows have been added, so it sees them.
            GelijkTrekkenVennotenToelichtingBalans()
        End If

    End Sub

    ''' <summary>
    ''' Fills the profit appropriation text and picks the report type in cmbIntermediaryReportType
    ''' from the relation's flags.
    ''' </summary>
    Private Sub ImportRecordOverigeGegevens()

        If pub_iRelatieID <> 0 Then
            txtProvisionsArticlesAssociationProfitAppropriation.Text = PMfuncties.HaalNibovOfStatutaireBepalingen(PMdb, CInt(pub_iRelatieID), True)

            Dim sSQL As String = PMfuncties.HaalSqlImportRecordOverigeGegevens(CInt(pub_iRelatieID))
            Dim rdr = PMdb.GetReader(sSQL)
            Try
                Do While rdr.Read
                    ' The string is converted to Boolean for the comparison. Within a row, the
                    ' first flag that holds wins, in the order compilation, audit, review, giving
                    ' index 0, 1 or 2. If no flag holds, the selection stays unchanged; if several
                    ' rows come back, the last matching row decides. A value that cannot be
                    ' converted raises an exception that stops the reading.
                    If rdr.Item("chkRappSamVerkl").ToString = True Then
                        Me.cmbIntermediaryReportType.SelectedIndex = 0
                    ElseIf rdr.Item("chkRappAccVerkl").ToString = True Then
                        Me.cmbIntermediaryReportType.SelectedIndex = 1
                    ElseIf rdr.Item("chkRappBeoordVerkl").ToString = True Then
                        Me.cmbIntermediaryReportType.SelectedIndex = 2
                    End If
                Loop
            Catch ex As Exception

            End Try

            ' Close sits outside the Try, so the reader is closed even after a failed read.
            rdr.Close()
        End If

    End Sub

    ''' <summary>
    ''' Walks fifteen grids in a fixed order, balance first and then profit and loss and the popup
    ''' notes. Every TextBox that is a direct child gets the balance of the element named by its
    ''' control name minus the first three characters, for example "txtAverageNumberEmployees"
    ''' becomes "AverageNumberEmployees". Text boxes inside nested panels are not visited.
    ''' </summary>
    Private Sub ImportTordeLixBalansWenV()

        ' Every index from 1 to 15 assigns a grid, so grd is set before the inner loop runs.
        Dim grd As Grid = Nothing
        For iNummerBalansWenv = 1 To 15
            If iNummerBalansWenv = 1 Then
                grd = Me.grdBalans
            ElseIf iNummerBalansWenv = 2 Then
                grd = Me.grdWenv
            ElseIf iNummerBalansWenv = 3 Then
                grd = Me.grdPopupToelichtingBalansVasteBedrijfsmiddelen
            ElseIf iNummerBalansWenv = 4 Then
                grd = Me.grdPopupToelichtingBalansOverigeEffecten
            ElseIf iNummerBalansWenv = 5 Then
                grd = Me.grdPopupToelichtingBalansHandelsvorderingen
            ElseIf iNummerBalansWenv = 6 Then
                grd = Me.grdPopupToelichtingBalansAandelenkapitaal
            ElseIf iNummerBalansWenv = 7 Then
                grd = Me.grdPopupToelichtingBalansOverigeVoorzieningen
            ElseIf iNummerBalansWenv = 8 Then
                grd = Me.grdPopupToelichtingBalansHandelscrediteuren
            ElseIf iNummerBalansWenv = 9 Then
                grd = Me.grdPopupToelichtingBalansKortlopendeSchulden
            ElseIf iNummerBalansWenv = 10 Then
                grd = Me.grdPopupToelichtingWenVOverigeBedrijfsopbrengsten
            ElseIf iNummerBalansWenv = 11 Then
                grd = Me.grdPopupToelichtingWenVKostenUitbesteedWerk
            ElseIf iNummerBalansWenv = 12 Then
                grd = Me.grdPopupToelichtingWenVPersoneelskosten
            ElseIf iNummerBalansWenv = 13 Then
                grd = Me.grdPopupToelichtingWenVAfschrijvingenIvaMva
            ElseIf iNummerBalansWenv = 14 Then
                grd = Me.grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva
            ElseIf iNummerBalansWenv = 15 Then
                grd = Me.grdPopupToelichtingWenVOverigeBedrijfskosten
            End If

            For Each obj As Object In grd.Children
                If TypeOf obj Is System.Windows.Controls.TextBox Then
                    Dim txt As System.Windows.Controls.TextBox = CType(obj, System.Windows.Controls.TextBox)
                    ' Any element without a result returns "", which overwrites and clears the
                    ' box. The period still follows bVorigePeriode, because
                    ' HaalSaldoUitTordeLixElement asks HaalTordeLixArgs to honour that flag.
                    Dim sSaldo As String = HaalSaldoUitTordeLixElement(txt.Name.Substring(3)) ' bExplicietVorigePeriodeIndienHuidigePeriode=False
                    txt.Text = sSaldo
                End If
            Next
        Next

    End Sub

    ''' <summary>
    ''' For non-BV/NV legal forms, fills private withdrawals and deposits, in either the current or
    ''' the previous period pair of boxes.
    ''' </summary>
    Private Sub ImportTordeLixPriveOpnamesEnStortingen()

        ' Bepaal object
        If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
            Dim txt1, txt2 As TextBox
            ' Both pairs map to the same element because "VorigePeriode" is removed from the name.
            ' For example, txtPrivateIntakesNaturalPersonsVorigePeriode becomes
            ' "PrivateIntakesNaturalPersons", and bVorigePeriode then picks the period inside
            ' HaalTordeLixArgs.
            If bVorigePeriode = True Then
                txt1 = Me.txtPrivateIntakesNaturalPersonsVorigePeriode
                txt2 = Me.txtPrivateDepositesNaturalPersonsVorigePeriode
            Else
                txt1 = Me.txtPrivateIntakesNaturalPersons
                txt2 = Me.txtPrivateDepositesNaturalPersons
            End If
            ' Toelichting FV_EquityPrivateIntakesNaturalPersons 
            txt1.Text = HaalSaldoUitTordeLixElement(txt1.Name.Substring(3).Replace("VorigePeriode", ""))
            ' Toelichting FV_EquityPrivateDepositesNaturalPersons
            txt2.Text = HaalSaldoUitTordeLixElement(txt2.Name.Substring(3).Replace("VorigePeriode", ""))
        End If

    End Sub


    ''' <summary>
    ''' Returns the element's balance as a whole-number string. It returns "" when the element has
    ''' no subcodes, when relation, year or period is 0, or when no subcode yields data.
    ''' </summary>
    Private Function HaalSaldoUitTordeLixElement(ByVal sElement As String,
                                                    Optional ByVal bExplicietVorigePeriodeIndienHuidigePeriode As Boolean = False) As String

        ' Gebruik sElement om via dtElementen o.a. de ('tordeLixIDs') te bepalen
        '  Bepaal daartoe de tordeLixIDs, relatienr.
        '  jaar en periode voor de huidige of de voorgaande periode
        '  Haal het aangevraagde saldo op, of "", indien aanvraag niet geldig

        Dim sSubcodes As String = HaalSubcodesVanElement(sElement)
        If sSubcodes = "" Then Return ""

        Dim iRelatieID As Integer = 0     ' De standaardwaarde wordt overruled
        Dim iJaar As Integer = 0          ' De standaardwaarden worden overruled
        Dim iPeriode As Integer = 0       ' De standaardwaarden worden overruled
        ' Passing True makes bVorigePeriode switch to the previous year and period; the second
        ' flag forces the previous period in any case.
        If HaalTordeLixArgs(iRelatieID, iJaar, iPeriode, True, bExplicietVorigePeriodeIndienHuidigePeriode) = False Then Return ""

        ' PMacc is created once on first use and then reused by later calls.
        If PMacc Is Nothing Then PMacc = New BRANODEX.Accountancy(PMdb)

        Dim sSaldo As String = ""
        Dim saldo As Double = 0

        ' Haal de overige gegevens van het Element op
        '  Het gaat dan om sSubcodesAf, iFactor, iSoortTelling en sOmschrijving
        Dim sSubcodesAf As String = ""
        Dim iFactor As Integer = 1
        Dim iSoortTelling As BRANODEX.Accountancy.SoortTelling = BRANODEX.Accountancy.SoortTelling.NVT
        Dim sOmschrijving As String = ""
        HaalSubcodeGegevensVanElement(sElement, sSubcodesAf, iFactor, iSoortTelling, sOmschrijving)
        ' The tooltip and description are set before any balance is fetched, so they appear even
        ' when the result is "".
        ZetToolTipEnOmschrijvingTordeLixElement(sSubcodes, sSubcodesAf, iFactor, iSoortTelling, sOmschrijving)

        ' A list such as "a;b" becomes two subcodes. aSubcodesAf stays Nothing when the element
        ' ignores no subcodes.
        Dim aSubcodes() As String = Split(sSubcodes, ";")
        Dim aSubcodesAf() As String = Nothing
        If sSubcodesAf <> "" Then
            aSubcodesAf = Split(sSubcodesAf, ";")
        End If

        ' A counting type set on the element means one query per subcode. NVT means a single query
        ' over all subcodes together.
        If iSoortTelling <> BRANODEX.Accountancy.SoortTelling.NVT Then
            ' Bepaal het saldo per subcode
            If PMacc.dtDetails IsNot Nothing Then
                ' Any details table left by an earlier call is disposed and cleared before the
                ' per-subcode queries.
                PMacc.dtDetails.Dispose()
                PMacc.dtDetails = Nothing
            End If
            saldo = 0
            Dim aantal As Integer = 0
            For Each subcode As String In aSubcodes
                Select Case subcode
                    ' These listed subcodes are queried with the element's counting type. They
                    ' count as found only once the running total is non-zero, and the test is on
                    ' the running total, not on this subcode's own amount.
                    Case "20410", "20420", "20510", "20910", "20920", "20930", "20940", "20950", "20960", "300370", "20370", "300700"
                        Try
                            saldo += PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, New String() {subcode}, aSubcodesAf,
                                                    0, bTordeLixGrondslagFiscaal, 0, iSoortTelling, True)
                            If saldo <> 0 Then
                                aantal += 1
                            End If
                        Catch ex As NoDataException

                        Catch ex As Exception

                        End Try
                    Case Else
                        Try
                            saldo += PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, New String() {subcode}, aSubcodesAf,
                                                    0, bTordeLixGrondslagFiscaal, 0, 0, True)
                            ' Other subcodes are queried without a counting type and count as
                            ' found whenever GetSaldo returns. Any exception skips the subcode and
                            ' leaves saldo unchanged.
                            aantal += 1
                        Catch ex As NoDataException

                        Catch ex As Exception

                        End Try
                End Select
            Next
            ' No found subcode gives "" instead of "0", so an empty box means no data. Example:
            ' subcodes returning 100 and -40 with factor -1 give 60 × -1, which is "-60".
            If aantal = 0 Then
                sSaldo = ""
            Else
                sSaldo = Format(saldo * iFactor, "0")
            End If
        Else
            ' Bepaal het saldo van alle subcodes tezamen
            Try
                ' In the combined query, any exception, whether no data or another error, gives
                ' "".
                saldo = PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, aSubcodes, aSubcodesAf,
                                       0, bTordeLixGrondslagFiscaal, 0, 0, False)
                sSaldo = Format(saldo * iFactor, "0")
            Catch ex As NoDataException
                sSaldo = ""
            Catch ex As Exception
                sSaldo = ""
            End Try
        End If
        Return sSaldo

    End Function

    ''' <summary>
    ''' Same as HaalSaldoUitTordeLixElement, but the subcodes are given directly: there is no
    ''' element lookup, no factor, and no excluded subcodes. Both flags stay False, so it always
    ''' uses the current TordeLix year and period.
    ''' </summary>
    Private Function HaalSaldoUitTordeLixSubcodes(ByVal sSubcodes As String) As String

        '  Bepaal daartoe de relatienr.
        '  jaar en periode voor de huidige periode
        '  Haal het aangevraagde saldo op, of "", indien aanvraag niet geldig

        If sSubcodes = "" Then Return ""

        Dim iRelatieID As Integer = 0     ' De standaardwaarde wordt overruled
        Dim iJaar As Integer = 0          ' De standaardwaarden worden overruled
        Dim iPeriode As Integer = 0       ' De standaardwaarden worden overruled
        If HaalTordeLixArgs(iRelatieID, iJaar, iPeriode) = False Then Return ""

        If PMacc Is Nothing Then PMacc = New BRANODEX.Accountancy(PMdb)

        Dim saldo As String = ""
        Dim aSubcodes() As String = Split(sSubcodes, ";")
        Try
            saldo = Format(PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, aSubcodes, bTordeLixGrondslagFiscaal), "0")
        Catch ex As NoDataException
            Return ""
        Catch ex As Exception
            Return ""
        End Try
        Return saldo

    End Function

    ''' <summary>
    ''' Fills relation, year and period through ByRef. The previous year and period are used when
    ''' the first flag and bVorigePeriode are both True, or when the second flag is True. With both
    ''' flags False, bVorigePeriode is ignored. It returns False if any of the three values is 0.
    ''' </summary>
    Private Function HaalTordeLixArgs(ByRef iRelatieID As Integer, ByRef iJaar As Integer, ByRef iPeriode As Integer,
                                         Optional ByVal bExplicietVorigePeriodeIndienVorigePeriode As Boolean = False,
                                         Optional ByVal bExplicietVorigePeriodeIndienHuidigePeriode As Boolean = False) As Boolean

        iRelatieID = CInt(pub_iRelatieID)
        iJaar = iTordeLixJaar
        iPeriode = iTordeLixPeriode
        If (bExplicietVorigePeriodeIndienVorigePeriode And bVorigePeriode) Or bExplicietVorigePeriodeIndienHuidigePeriode = True Then
            iJaar = iTordeLixJaarVorig
            iPeriode = iTordeLixPeriodeVorig
        End If
        If iRelatieID = 0 Or iJaar = 0 Or iPeriode = 0 Then Return False
        Return True
    End Function


    ''' <summary>
    ''' Returns the Subcodes of the first PMdtElementen row whose ID equals sElement, or "" when
    ''' there is no such row.
    ''' </summary>
    Private Function HaalSubcodesVanElement(ByVal sElement As String) As String

        Dim dr() As DataRow = PMfuncties.PMdtElementen.Select("ID='" & sElement & "'")
        If dr.Count = 0 Then Return ""

        Return dr.First.Item("Subcodes").ToString
    End Function

    ''' <summary>
    ''' Reads an element's excluded subcodes, factor, counting type and description into the
    ''' caller's variables. If no row matches, all four keep the caller's values.
    ''' </summary>
    Private Sub HaalSubcodeGegevensVanElement(ByVal sElement As String,
                                              ByRef sSubcodesAf As String,
                                              ByRef iOmrekenfactor As Integer,
                                              ByRef iSoortTelling As BRANODEX.Accountancy.SoortTelling,
                                              ByRef sOmschrijving As String)

        Dim dr() As DataRow = PMfuncties.PMdtElementen.Select("ID='" & sElement & "'")
        If dr.Count = 0 Then Exit Sub

        With dr.First
            sSubcodesAf = .Item("SubcodesNegeren").ToString 'sTordeLixSubcodesNegeren
            sOmschrijving = .Item("Omschrijving").ToString
            Try
                ' An empty or non-numeric factor leaves the caller's value, which is 1 in
                ' HaalSaldoUitTordeLixElement.
                iOmrekenfactor = CInt(.Item("Omrekenfactor").ToString) ' iTordeLixOmrekenfactor
            Catch ex As Exception

            End Try
            Try
                ' An empty or unknown SoortTelling leaves the caller's value unchanged, which is
                ' NVT from HaalSaldoUitTordeLixElement, so the combined-query path is used.
                Dim iSoortTellingString As String = .Item("SoortTelling").ToString ' iTordeLixSoortTelling
                If iSoortTellingString <> "" Then
                    Select Case iSoortTellingString
                        Case "PositiefIndividueel"
                            iSoortTelling = BRANODEX.Accountancy.SoortTelling.PositiefIndividueel
                        Case "PositiefGroep"
                            iSoortTelling = BRANODEX.Accountancy.SoortTelling.PositiefGroep
                        Case "NegatiefIndividueel"
                            iSoortTelling = BRANODEX.Accountancy.SoortTelling.NegatiefIndividueel
                        Case "NegatiefGroep"
                            iSoortTelling = BRANODEX.Accountancy.SoortTelling.NegatiefGroep
                    End Select
                End If
            Catch ex As Exception

            End Try
        End With
    End Sub

    ''' <summary>
    ''' Returns True when no report is active or the user answers Yes or No. Only Cancel returns
    ''' False, so the caller can stop closing or switching.
    ''' </summary>
    Private Function CheckOpslaan() As Boolean

        CheckOpslaan = True

        If iActieveRapportage = 0 Then
            Exit Function
        End If

        Dim sMsg As String =
            "Wilt u de huidige rapportage opslaan?" & System.Environment.NewLine & System.Environment.NewLine &
            "Indien u voor 'Nee' kiest gaan alle gewijzigde gegevens, nadat u de laatste keer heeft opgeslagen, verloren."
        Dim msgboxResult As System.Windows.MessageBoxResult =
            PMmisc.Question(sMsg, MessageBoxButton.YesNoCancel, Me)
        ' No keeps the return value True without saving, which discards edits made since the last
        ' save.
        If msgboxResult = MessageBoxResult.No Then
        ElseIf msgboxResult = MessageBoxResult.Yes Then
            OpslaanInDatabase()
        ElseIf msgboxResult = MessageBoxResult.Cancel Then
            Return False
        End If

    End Function

    ''' <summary>
    ''' The form values must be written into the DataTables before the XML is made; otherwise the
    ''' stored XML would miss the latest edits. With no active report, nothing is saved.
    ''' </summary>
    Private Sub OpslaanInDatabase()

        If iActieveRapportage <> 0 Then
            OpslaanDataVanFormulierInDataTables()
            OpslaanDataXML(iActieveRapportage)
        End If

    End Sub

#Region "DataSet-XML opslag"

    ''' <summary>
    ''' Loads a report's stored XML into PMdsXbrl. It returns False when there is no stored XML; a
    ''' missing record also gives "" through the default value.
    ''' </summary>
    Private Function InlezenDataXML(iRapportID As Integer) As Boolean

        InlezenDataXML = True
        Dim myXml As String = PMdb.GetValue("Data", "tblXbrlRapportage", "RapportID=" & CStr(iRapportID), "")

        Mouse.OverrideCursor = Cursors.Wait
        ' OpschonenDataSet runs before the empty check, so it happens whether or not stored XML
        ' exists.
        OpschonenDataSet()
        If myXml <> "" Then
            Dim sr As StringReader = New StringReader(myXml)
            ' IgnoreSchema reads the data into the existing tables of PMdsXbrl and skips anything
            ' that does not fit them, matching the schema-less write in OpslaanDataXML.
            PMdsXbrl.ReadXml(sr, XmlReadMode.IgnoreSchema)
        Else
            InlezenDataXML = False
        End If
        PMmisc.DoEvents()
        Mouse.OverrideCursor = Nothing
    End Function

    ''' <summary>
    ''' Serialises PMdsXbrl without schema and stores it, together with the two report flags, in the
    ''' tblXbrlRapportage record whose RapportID matches.
    ''' </summary>
    Private Sub OpslaanDataXML(iRapportID As Integer)

        Mouse.OverrideCursor = Cursors.Wait

        ' The column is removed from a copy, so the live PMdsXbrl keeps it for the open window.
        Dim dsCopy As DataSet = PMdsXbrl.Copy

        Try
            Dim aTable As DataTable
            For Each aTable In dsCopy.Tables
                If aTable.Columns.Contains("______") Then
                    aTable.Columns.Remove("______")
                End If
            Next
        Catch ex As Exception

        End Try

        Dim sw As System.IO.StringWriter = New System.IO.StringWriter()
        dsCopy.WriteXml(sw, XmlWriteMode.IgnoreSchema)
        Dim strXML As String = sw.ToString

        ' strXML already holds the text, so the copy can be disposed before the update.
        If dsCopy IsNot Nothing Then dsCopy.Dispose()

        Dim fieldlist As Hashtable = New Hashtable
        Dim criteria As Hashtable = New Hashtable
        criteria.Add("RapportID", iRapportID)

        fieldlist.Add("Data", strXML)
        fieldlist.Add("VorigePeriodeOpnemen", bVorigePeriodeOpnemen)
        fieldlist.Add("Gecontroleerd", bGecontroleerd)
        ' Only the record with the matching RapportID is updated; this code does not insert a new
        ' record.
        PMdb.UpdateRecords("tblXbrlRapportage", fieldlist, criteria)

        Mouse.OverrideCursor = Nothing
    End Sub

#End Region

#End Region

End Class
End Namespace
