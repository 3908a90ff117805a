' Fills the notes window from stored relation data and ledger balances, and saves or reloads the
' report as XML. The import routines read employee counts, directors or partners, and report-type
' flags for the selected relation in pub_iRelatieID, then write them into textboxes, a combo box
' and the in-memory table virtualPMdtOverigeToelichtingenMeervoudig. Ledger balances are resolved
' per textbox: the control name minus its first three characters is looked up as an element, and
' that element's subcodes, excluded subcodes, conversion factor and counting mode drive calls on
' the shared PMacc object for the year and period chosen by HaalTordeLixArgs. Saving calls
' OpslaanDataVanFormulierInDataTables, then writes PMdsXbrl without schema into the Data column of
' tblXbrlRapportage, and reading clears the dataset and parses that column back.
Imports System.Resources
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports System.Xml


Namespace PM_CalnoTec
Partial Public Class BalanceSheetNotesWindow2
    Inherits System.Windows.Window

#Region "Definities"

#End Region

#Region "Methods - Form"

    ''' <summary>
    ''' Imports employee counts and then, depending on the legal form, either managing and
    ''' supervisory directors (BV/NV) or business partners into the multi-row notes table, and
    ''' finally fills the FTE count boxes. Imported rows are appended to whatever the table already
    ''' holds, because nothing is cleared first.
    ''' </summary>
    Private Sub ImportRecordOverigeToelichtingen()
        ' Haal gegevens op en verwerk in form

        If pub_iRelatieID = 0 Then
            ' Geen geldige relatie geselecteerd
            Exit Sub
        End If

        Dim iRelID As Integer = CType(pub_iRelatieID, Integer)
        Dim iAantMedewJaar1 As Integer = 0
        Dim iAantMedewJaar2 As Integer = 0

        ' Haal gegevens op
        Try
            ' Haal aantal medewerkers op
            iAantMedewJaar1 = CType(_database.GetValue("AantalMedewJaar1", "tblPMReport", "RelatieID=" & iRelID, 0), Integer)
            ' Any failure is swallowed. If the first lookup throws, the second is never reached,
            ' so both counts stay 0 and the textboxes below keep their current text.
            iAantMedewJaar2 = CType(_database.GetValue("AantalMedewJaar2", "tblPMReport", "RelatieID=" & iRelID, 0), Integer)
        Catch ex As Exception

        End Try


        ' Aantal medewerkers
        If iAantMedewJaar1 <> 0 Then
            ' A count of 0 leaves these boxes untouched. Otherwise the whole count goes to the
            ' Netherlands box and abroad is set to zero, so 12 gives "12.00", "12.00" and "0.00",
            ' with the current culture's decimal separator.
            txtAverageNumberEmployees.Text = Format(iAantMedewJaar1, "0.00").ToString
            txtAverageNumberEmployeesNetherlands.Text = Format(iAantMedewJaar1, "0.00").ToString
            txtAverageNumberEmployeesAbroad.Text = Format(0, "0.00").ToString
        End If
        If iAantMedewJaar2 <> 0 Then
            ' Same split for the previous-period boxes, driven by the second stored count.
            txtAverageNumberEmployeesVorigePeriode.Text = Format(iAantMedewJaar2, "0.00").ToString
            txtAverageNumberEmployeesNetherlandsVorigePeriode.Text = Format(iAantMedewJaar2, "0.00").ToString
            txtAverageNumberEmployeesAbroadVorigePeriode.Text = Format(0, "0.00").ToString
        End If

        ' FTE's bestuurders en commissarissen bij Bv en Nv
        If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then

            ' This branch runs only for BV/NV, and the partner branch below tests the exact
            ' opposite condition, so exactly one of the two runs on each call.
            Dim sSqlBestuurders As String = PMfuncties.HaalSqlContactpersonenFunctie(iRelID, 5, 3)
            Dim dtBestuurders As New DataTable
            _database.GetData(sSqlBestuurders, dtBestuurders)

            For Each drMagbest As DataRow In dtBestuurders.Select("")
                Dim sNaam As String
                Dim bIsRegister As Boolean
                ' A non-empty company name marks a registered entity. Such a row gets the company
                ' name as FamilyName and the KvK number instead of initials and a birth date.
                If Not drMagbest("BedrijfsNaam").ToString = "" Then
                    ' Bedrijfsnaam
                    bIsRegister = True
                    sNaam = drMagbest("BedrijfsNaam").ToString
                Else
                    ' Persoonsnaam
                    bIsRegister = False
                    ' Prefix and surname are joined and trimmed, so an empty prefix leaves no
                    ' leading space. If both parts are empty, the name is "" and the contact is
                    ' skipped below.
                    sNaam = (drMagbest("Tussenvoegsels") & " " & drMagbest("Achternaam")).ToString.Trim
                End If

                If Not sNaam = "" Then
                    Dim drNieuweRij As DataRow = virtualPMdtOverigeToelichtingenMeervoudig.NewRow
                    ' Each imported row gets a fresh GUID and is marked as current period, so
                    ' imports never fill previous-period rows.
                    Dim sGEUniekeID As String = System.Guid.NewGuid.ToString

                    drNieuweRij("ID") = "ManagingSupervisoryDirectorsSpecification"
                    drNieuweRij("GUID") = sGEUniekeID
                    drNieuweRij("IsVorigePeriode") = False

                    drNieuweRij("FamilyName") = sNaam
                    If bIsRegister = False Then
                        drNieuweRij("FirstName") = drMagbest("Voorletters").ToString
                        ' The birth date is written only when the value parses as a date.
                        ' Otherwise the column keeps the new row's default.
                        If IsDate(drMagbest("Geboortedatum")) Then
                            drNieuweRij("DateOfBirth") = CType(drMagbest("Geboortedatum"), Date)
                        End If
                    Else
                        drNieuweRij("ManagingSupervisoryDirectorsRegistrationChamberOfCommerce") = drMagbest("KvkNummer").ToString
                    End If
                    ' FunctieID 3 becomes a supervisory director and every other value a managing
                    ' director. These exact label strings are the ones the totals below filter on.
                    If drMagbest("FunctieID") = 3 Then
                        drNieuweRij("DirectorType") = "Commissaris (huidig)"
                    Else
                        drNieuweRij("DirectorType") = "Bestuurder (huidig)"
                    End If

                    virtualPMdtOverigeToelichtingenMeervoudig.Rows.Add(drNieuweRij)

                End If
            Next drMagbest

            ' Bereken totalen die nu in grid ingevoerd zijn voor Bestuurders

            ' 2341 14-2-2016
            Dim iBestuurdersTot As Integer = HaalAantalUitDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "ManagingSupervisoryDirectorsSpecification", " AND DirectorType='Bestuurder (huidig)'")
            ' The total is formatted as a whole number, e.g. 2 becomes "2".
            txtNumberOfManagingDirectorsInFTEs.Text = Format(iBestuurdersTot, "0").ToString

            ' FTEs commissarissen
            Dim iCommissarisTot As Integer = HaalAantalUitDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "ManagingSupervisoryDirectorsSpecification", " AND DirectorType='Commissaris (huidig)'")
            txtNumberOfSupervisoryDirectorsInFTEs.Text = Format(iCommissarisTot, "0").ToString

        End If

        ' FTE's firmanten en vennoten
        If Not sActieveRechtsvorm = "Besloten vennootschap" And Not sActieveRechtsvorm = "Naamloze vennootschap" Then

            ' Partners have no company-name branch. Every row is treated as a person, so only
            ' initials, name and birth date are copied.
            Dim sSqlBusinessPartners As String = PMfuncties.HaalSqlContactpersonenFunctie(iRelID, 8, 0)
            Dim dtBusinessPartners As New DataTable
            _database.GetData(sSqlBusinessPartners, dtBusinessPartners)
            For Each drBusPart As DataRow In dtBusinessPartners.Select("")

                Dim sNaam As String = (drBusPart("Tussenvoegsels") & " " & drBusPart("Achternaam")).ToString.Trim
                If Not sNaam = "" Then     ' Naam berekenen op basis van tussenvoegsel + achternaam

                    Dim sVoorletters As String = drBusPart("Voorletters").ToString

                    Dim drNieuweRij As DataRow = virtualPMdtOverigeToelichtingenMeervoudig.NewRow
                    Dim sGEUniekeID As String = System.Guid.NewGuid.ToString

                    drNieuweRij("ID") = "BusinessPartnersSpecification"
                    drNieuweRij("GUID") = sGEUniekeID
                    drNieuweRij("IsVorigePeriode") = False

                    drNieuweRij("FirstName") = sVoorletters
                    drNieuweRij("FamilyName") = sNaam
                    If IsDate(drBusPart("Geboortedatum")) Then
                        drNieuweRij("DateOfBirth") = CType(drBusPart("Geboortedatum"), Date)
                    End If

                    virtualPMdtOverigeToelichtingenMeervoudig.Rows.Add(drNieuweRij)

                End If
            Next drBusPart

            ' Totalen berekenen voor firmanten en vennoten
            Dim iFirmantenTot As Integer = HaalAantalUitDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "BusinessPartnersSpecification", "")
            ' The partner total is written before GelijkTrekkenVennotenToelichtingBalans runs, so
            ' that call sees the updated count.
            txtNumberOfBusinessPartnersInFTEs.Text = Format(iFirmantenTot, "0").ToString

            ' Gelijktrekken van de velden van Vennoten en kapit. minderh.1 in de toelichting op de balans.
            GelijkTrekkenVennotenToelichtingBalans()
        End If

    End Sub

    ''' <summary>
    ''' Fills the profit-appropriation text and selects the report type in the combo box for the
    ''' selected relation. It does nothing when no relation is chosen.
    ''' </summary>
    Private Sub ImportRecordOverigeGegevens()
        ' Haal gegevens op en verwerk in form

        If pub_iRelatieID = 0 Then
            ' Geen geldige relatie geselecteerd
            Exit Sub
        End If

        ' Inhoud en ambitie
        txtProvisionsArticlesAssociationProfitAppropriation.Text = PMfuncties.HaalNibovOfStatutaireBepalingen(_database, CType(pub_iRelatieID, Integer), True) ' 2336

        ' Intermediaire Accountantsverklaring
        Dim sSql As String = PMfuncties.HaalSqlImportRecordOverigeGegevens(CType(pub_iRelatieID, Integer))
        Dim dr As Odbc.OdbcDataReader = _database.GetReader(sSql)
        Try
            ' For each record, the three flags are tested in the order shown, and the first one
            ' set selects index 0, 1 or 2. A record with no flag set leaves the selection as it
            ' was, and with several records the last one that has a flag wins.
            While dr.Read
                ' Intermediare accountancyverklaring
                If LeesVlag(dr("chkRappSamVerkl")) = True Then
                    cmbIntermediaryReportType.SelectedIndex = 0
                ElseIf LeesVlag(dr("chkRappAccVerkl")) = True Then
                    cmbIntermediaryReportType.SelectedIndex = 1
                ElseIf LeesVlag(dr("chkRappBeoordVerkl")) = True Then
                    cmbIntermediaryReportType.SelectedIndex = 2
                End If
            End While
        Catch ex As Exception

        End Try
        ' Read errors are swallowed inside the Try, so the reader is still closed after a partial
        ' read.
        dr.Close()

    End Sub

    ''' <summary>
    ''' Converts a database flag to Boolean. DBNull and empty text both give "", hence False. Other
    ''' text goes through the VB string-to-Boolean conversion, so "True" and "1" give True and "0"
    ''' gives False, while any other text throws to the caller.
    ''' </summary>
    Private Function LeesVlag(ByVal oWaarde As Object) As Boolean
        ' Een lege of null vlag telt als niet gezet
        Dim sWaarde As String = oWaarde.ToString
        If sWaarde = "" Then
            Return False
        End If
        Return CType(sWaarde, Boolean)
    End Function

    ''' <summary>
    ''' Walks fifteen grids (balance, profit and loss, and the popup note grids) and replaces the
    ''' text of every direct TextBox child with the balance of the element named after it. A textbox
    ''' named "txtX" looks up element "X". Textboxes nested inside other panels are not reached.
    ''' </summary>
    Private Sub ImportTordeLixBalansWenV()
        ' Importeer gegevens van tordelix naar form

        ' #############################################################################
        ' ##  Haal saldo's op uit tordelix op basis van:
        ' ##  - Elementcode
        ' ##  - Tabelnaam (balans, wenv, toelichtingen)
        ' #############################################################################

        Dim grid As Grid = Nothing

        ' include hidden grids for toelichting (waarde per n-1 jaar)
        For i As Integer = 1 To 15
            If i = 1 Then
                grid = Me.grdBalans
            ElseIf i = 2 Then
                grid = Me.grdWenv
            ElseIf i = 3 Then
                grid = Me.grdPopupToelichtingBalansVasteBedrijfsmiddelen
            ElseIf i = 4 Then
                grid = Me.grdPopupToelichtingBalansOverigeEffecten
            ElseIf i = 5 Then
                grid = Me.grdPopupToelichtingBalansHandelsvorderingen
            ElseIf i = 6 Then
                grid = Me.grdPopupToelichtingBalansAandelenkapitaal
            ElseIf i = 7 Then
                grid = Me.grdPopupToelichtingBalansOverigeVoorzieningen
            ElseIf i = 8 Then
                grid = Me.grdPopupToelichtingBalansHandelscrediteuren
            ElseIf i = 9 Then
                grid = Me.grdPopupToelichtingBalansKortlopendeSchulden
            ElseIf i = 10 Then
                grid = Me.grdPopupToelichtingWenVOverigeBedrijfsopbrengsten
            ElseIf i = 11 Then
                grid = Me.grdPopupToelichtingWenVKostenUitbesteedWerk
            ElseIf i = 12 Then
                grid = Me.grdPopupToelichtingWenVPersoneelskosten
            ElseIf i = 13 Then
                grid = Me.grdPopupToelichtingWenVAfschrijvingenIvaMva
            ElseIf i = 14 Then
                grid = Me.grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva
            ElseIf i = 15 Then
                grid = Me.grdPopupToelichtingWenVOverigeBedrijfskosten
            End If

            For Each oControl As Object In grid.Children
                If TypeOf oControl Is TextBox Then
                    Dim txt As TextBox = CType(oControl, TextBox)
                    ' Dropping the first three characters turns the control name into the element
                    ' ID. The result overwrites the box, with "" when the element has no subcodes
                    ' or no data.
                    txt.Text = HaalSaldoUitTordeLixElement(txt.Name.Substring(3))
                End If
            Next oControl
        Next

    End Sub

    ''' <summary>
    ''' For non-BV/NV forms only, fills either the current or the previous-period pair of private
    ''' intake and deposit boxes. The balance lookup passes the previous-period flag, so
    ''' bVorigePeriode also switches the year and period used.
    ''' </summary>
    Private Sub ImportTordeLixPriveOpnamesEnStortingen()

        ' Historie: bij de dataroom moest geen rekening gehouden worden met de bedrijfsnaam van de BV/NV.

        ' Werk standaard op basis van rek.grps
        If Not sActieveRechtsvorm = "Besloten vennootschap" And Not sActieveRechtsvorm = "Naamloze vennootschap" Then

            Dim oTxtPrivPriveOpnamesIn As TextBox
            Dim oTxtPrivPriveOpnamesUit As TextBox
            If bVorigePeriode = True Then
                oTxtPrivPriveOpnamesIn = txtPrivateIntakesNaturalPersonsVorigePeriode
                oTxtPrivPriveOpnamesUit = txtPrivateDepositesNaturalPersonsVorigePeriode
            Else
                oTxtPrivPriveOpnamesIn = txtPrivateIntakesNaturalPersons
                oTxtPrivPriveOpnamesUit = txtPrivateDepositesNaturalPersons
            End If
            ' "VorigePeriode" is stripped so both textbox pairs look up the same element. The
            ' period itself follows bVorigePeriode through HaalTordeLixArgs.
            oTxtPrivPriveOpnamesIn.Text = HaalSaldoUitTordeLixElement(oTxtPrivPriveOpnamesIn.Name.Substring(3).Replace("VorigePeriode", ""))
            oTxtPrivPriveOpnamesUit.Text = HaalSaldoUitTordeLixElement(oTxtPrivPriveOpnamesUit.Name.Substring(3).Replace("VorigePeriode", ""))
        End If

    End Sub

    ''' <summary>
    ''' Returns an element's ledger balance as a whole-number string, or "" when the element has no
    ''' subcodes, the year or period is unset, or no subcode yields data. The optional flag forces
    ''' the previous year and period even when the form shows the current one.
    ''' </summary>
    Private Function HaalSaldoUitTordeLixElement(ByVal sElement As String, Optional bExplicietVorigePeriodeIndienHuidigePeriode As Boolean = False) As String
        ' Werk met detail informatie, is echter een minimale vertraging

        Dim sSubcodes As String = HaalSubcodesVanElement(sElement)
        If sSubcodes = "" Then
            Return ""
        End If

        Dim iRelatieID As Integer = 0
        Dim iJaar As Integer = 0
        Dim iPeriode As Integer = 0
        ' True for the first flag means a form in previous-period mode queries the previous year
        ' and period.
        If HaalTordeLixArgs(iRelatieID, iJaar, iPeriode, True, bExplicietVorigePeriodeIndienHuidigePeriode) = False Then
            Return ""
        End If

        ' PMacc is created once on first use and then reused by every balance lookup, which also
        ' share its dtDetails table.
        If PMacc Is Nothing Then
            PMacc = New BRANODEX.Accountancy(_database)
        End If

        ' Per record bij getsaldo, ivm soorttelling
        Dim sRes As String = ""
        Dim dSaldo As Double = 0.0#

        ' Haal subcodes af
        Dim sSubcodesAf As String = ""  ' Subcodes om af te halen
        Dim iOmrekenfactor As Integer = 1
        Dim iSoortTelling As BRANODEX.Accountancy.SoortTelling
        Dim sOmschrijving As String = ""
        ' Reads the exclusion list, conversion factor, counting mode and description from the
        ' element row, then puts them in the tooltip and description. When no row exists, the
        ' factor stays 1 and the mode stays at its default.
        HaalSubcodeGegevensVanElement(sElement, sSubcodesAf, iOmrekenfactor, iSoortTelling, sOmschrijving)
        ZetToolTipEnOmschrijvingTordeLixElement(sSubcodes, sSubcodesAf, iOmrekenfactor, iSoortTelling, sOmschrijving)
        Dim aSubcodes() As String = Split(sSubcodes, ";")
        Dim aSubcodeAf() As String = Nothing
        If sSubcodesAf <> "" Then
            aSubcodeAf = Split(sSubcodesAf, ";")
        End If

        ' A non-zero counting mode selects one query per subcode. When the element names no mode,
        ' the value stays at the enum default of 0, and all subcodes are summed in a single query.
        If iSoortTelling Then
            ' Per subcode
            If Not PMacc.dtDetails Is Nothing Then
                ' Any details table left from an earlier call is disposed before the per-subcode
                ' queries start.
                PMacc.dtDetails.Dispose()
                PMacc.dtDetails = Nothing
            End If
            ' Loop subcodes
            dSaldo = 0
            Dim iTelSaldo As Integer = 0
            For Each sSubcode As String In aSubcodes
                Select Case sSubcode
                    ' For these listed subcodes, the counting mode is passed on, and a subcode is
                    ' counted only when the running total is non-zero after adding it. Every other
                    ' subcode is queried with mode 0 and counted as soon as the call succeeds,
                    ' even if it returns 0.
                    Case "20410", "20420", "20510", "20910", "20920", "20930", "20940", "20950", "20960", "300370", "20370", "300700"
                        ' Positief individueel
                        Try
                            dSaldo += PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, New String() {sSubcode}, aSubcodeAf, 0, bTordeLixGrondslagFiscaal, 0, iSoortTelling, True)
                            If dSaldo <> 0 Then
                                iTelSaldo += 1
                            End If
                        Catch ex As BRANODEX.Accountancy.NoDataException
                        Catch ex As Exception
                            ' NoDataException and any other error both skip this subcode without
                            ' counting it, and the loop moves on to the next one.
                            Exit Try
                        End Try

                    Case Else
                        ' Individueel
                        Try
                            dSaldo += PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, New String() {sSubcode}, aSubcodeAf, 0, bTordeLixGrondslagFiscaal, 0, 0, True)
                            iTelSaldo += 1
                        Catch ex As BRANODEX.Accountancy.NoDataException
                        Catch ex As Exception
                            Exit Try
                        End Try

                End Select
            Next sSubcode
            ' If no subcode was counted, the result is "" rather than "0", so the box stays blank.
            ' Otherwise the total is scaled and rounded; for example, 1234.4 with a factor of -1
            ' gives "-1234".
            If iTelSaldo = 0 Then
                sRes = ""
            Else
                sRes = Format(dSaldo * iOmrekenfactor, "0")
            End If
        Else
            ' Alle subcodes bij elkaar
            Try
                ' Single query over all subcodes minus the exclusions. NoDataException and any
                ' other error both yield "".
                dSaldo = PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, aSubcodes, aSubcodeAf, 0, bTordeLixGrondslagFiscaal)
                sRes = Format(dSaldo * iOmrekenfactor, "0")
            Catch ex As BRANODEX.Accountancy.NoDataException
                sRes = ""
            Catch ex As Exception
                sRes = ""
                Exit Try
            End Try
        End If

        Return sRes

    End Function

    ''' <summary>
    ''' Returns the balance of an explicit ";"-separated subcode list for the form's current year
    ''' and period settings, without exclusions, factor or counting mode. It returns "" for an empty
    ''' list, an unset relation, year or period, or any query error.
    ''' </summary>
    Private Function HaalSaldoUitTordeLixSubcodes(ByVal sSubcodes As String) As String
        If sSubcodes = "" Then
            Return ""
        End If

        Dim iRelatieID As Integer = 0
        Dim iJaar As Integer = 0
        Dim iPeriode As Integer = 0
        If HaalTordeLixArgs(iRelatieID, iJaar, iPeriode) = False Then
            Return ""
        End If

        If PMacc Is Nothing Then
            PMacc = New BRANODEX.Accountancy(_database)
        End If

        Dim sRes As String = ""
        Dim aSubcodes() As String = Split(sSubcodes, ";")
        Try
            sRes = Format(PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, aSubcodes, bTordeLixGrondslagFiscaal), "0")
        Catch ex As BRANODEX.Accountancy.NoDataException
            sRes = ""
        Catch ex As Exception
            sRes = ""
        End Try

        Return sRes

    End Function

    ''' <summary>
    ''' Fills relation, year and period from the form's fields, switching to the stored previous
    ''' year and period when asked. It returns False when any of the three is 0, which callers turn
    ''' into an empty result.
    ''' </summary>
    Private Function HaalTordeLixArgs(ByRef iRelatieID As Integer, ByRef iJaar As Integer, ByRef iPeriode As Integer, Optional bExplicietVorigePeriodeIndienVorigePeriode As Boolean = False, Optional bExplicietVorigePeriodeIndienHuidigePeriode As Boolean = False) As Boolean
        iRelatieID = CInt(pub_iRelatieID)
        iJaar = iTordeLixJaar
        iPeriode = iTordeLixPeriode

        ' In VB, And binds tighter than Or, so this reads as (first flag And bVorigePeriode) Or
        ' second flag. The second flag therefore forces the previous period whatever
        ' bVorigePeriode holds.
        If bExplicietVorigePeriodeIndienVorigePeriode = True And bVorigePeriode = True Or bExplicietVorigePeriodeIndienHuidigePeriode = True Then
            iJaar = iTordeLixJaarVorig
            iPeriode = iTordeLixPeriodeVorig
        End If

        If iRelatieID = 0 Or _
           iJaar = 0 Or _
           iPeriode = 0 Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Finds the element row by ID in PMfuncties.PMdtElementen and returns its ";"-separated
    ''' Subcodes text from the first match, or "" when the ID is unknown.
    ''' </summary>
    Private Function HaalSubcodesVanElement(ByVal sElement As String) As String
        ' HIERIN MOMENTEEL GEEN RBE BEWERKING (DUS DE SAMENSTELLING VAN HET SALDO KLOPT NIET)

        Dim aRows() As DataRow
        aRows = PMfuncties.PMdtElementen.Select("ID='" & sElement & "'")
        If aRows.Count = 0 Then
            Return ""
        End If

        ' Let op: procedure gebruikt deze txt standaard als omschrijving.
        Return aRows(0)("Subcodes").ToString

    End Function

    ''' <summary>
    ''' Reads the same element row for excluded subcodes, description, conversion factor and
    ''' counting mode. A SoortTelling text other than the four names shown leaves the caller's mode
    ''' unchanged.
    ''' </summary>
    Private Sub HaalSubcodeGegevensVanElement(ByVal sElement As String, ByRef sSubcodesAf As String, ByRef iOmrekenfactor As Integer, ByRef iSoortTelling As BRANODEX.Accountancy.SoortTelling, ByRef sOmschrijving As String)
        Dim aRows() As DataRow
        aRows = PMfuncties.PMdtElementen.Select("ID='" & sElement & "'")
        If aRows.Count = 0 Then
            Exit Sub
        End If
        sSubcodesAf = aRows(0)("SubcodesNegeren").ToString
        sOmschrijving = aRows(0)("Omschrijving").ToString
        Try
            ' An empty or non-numeric Omrekenfactor keeps the caller's value, which is 1 from
            ' HaalSaldoUitTordeLixElement. When no element row exists, all ByRef values stay as
            ' passed.
            iOmrekenfactor = CInt(aRows(0)("Omrekenfactor").ToString)
        Catch ex As Exception

        End Try
        Try
            Dim sSoortTelling As String = aRows(0)("SoortTelling").ToString
            If Not sSoortTelling = "" Then
                Select Case sSoortTelling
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
    End Sub

    ''' <summary>
    ''' Asks whether to save when a report is active. Yes saves and returns True, No returns True
    ''' without saving, and Cancel returns False so the caller can stop its action. With no active
    ''' report, it returns True without asking.
    ''' </summary>
    Private Function CheckOpslaan() As Boolean

        ' Opslaan indien gewenst

        Dim bRes As Boolean = True  ' alle opties zijn toegestaan

        If Not iActieveRapportage = 0 Then
            ' A-158
            Dim sPrompt As String = "Wilt u de huidige rapportage opslaan?" & Environment.NewLine & Environment.NewLine & _
                "Indien u voor 'Nee' kiest gaan alle gewijzigde gegevens, nadat u de laatste keer heeft opgeslagen, verloren."
            Dim oBtns As MessageBoxButton = MessageBoxButton.YesNoCancel
            Dim oRes As MessageBoxResult = PMmisc.Question(sPrompt, oBtns, Me)
            If oRes = MessageBoxResult.No Then
                ' Nee gekozen
            ElseIf oRes = MessageBoxResult.Yes Then
                ' Ja gekozen
                OpslaanInDatabase()
            ElseIf oRes = MessageBoxResult.Cancel Then
                ' Annuleren gekozen
                bRes = False
            End If
        End If

        Return bRes

    End Function

    Private Sub OpslaanInDatabase()

        If iActieveRapportage = 0 Then
            Exit Sub
        End If

        ' Form values are copied into the data tables first, so the XML written next contains the
        ' latest edits.
        OpslaanDataVanFormulierInDataTables()

        OpslaanDataXML(iActieveRapportage)

    End Sub

    Private Function InlezenDataXML(ByVal iRapportID As Integer) As Boolean
        Dim bRes As Boolean = True
        ' A missing value defaults to "", which is treated as no stored data.
        Dim sXml As String = CType(_database.GetValue("Data", "tblXbrlRapportage", "RapportID=" & iRapportID, ""), String)

        Mouse.OverrideCursor = Input.Cursors.Wait

        ' Opschonen dataset
        OpschonenDataSet()

        ' Inlezen
        If Not sXml = "" Then
            Dim oXmlSR As IO.StringReader = New IO.StringReader(sXml)
            ' With IgnoreSchema, data is read into the existing PMdsXbrl schema, and anything that
            ' does not match it is discarded.
            PMdsXbrl.ReadXml(oXmlSR, XmlReadMode.IgnoreSchema)
        Else
            bRes = False
        End If

        PMmisc.DoEvents()
        Mouse.OverrideCursor = Nothing

        Return bRes

    End Function

    ''' <summary>
    ''' Serialises the report dataset and stores it, together with the two period and checked flags,
    ''' in the tblXbrlRapportage row for the given report ID.
    ''' </summary>
    Private Sub OpslaanDataXML(ByVal iRapportID As Integer)

        Mouse.OverrideCursor = Input.Cursors.Wait

        ' Create copy van DS
        Dim dsCopy As DataSet = PMdsXbrl.Copy
        Try
            ' Verwijder tijdelijke kolommen voor weergave (DisplayMember)
            For Each dt As DataTable In dsCopy.Tables
                ' Only tables that have this display column are changed. Errors during removal are
                ' swallowed, and saving continues with whatever columns remain.
                If dt.Columns.Contains("______") Then
                    dt.Columns.Remove("______")
                End If
            Next
        Catch ex As Exception

        End Try

        ' DataSet verwerken naar XML
        Dim oXmlSw As IO.StringWriter = New IO.StringWriter
        ' Written without schema, so reading back depends on InlezenDataXML loading into a dataset
        ' that already has the matching schema.
        dsCopy.WriteXml(oXmlSw, XmlWriteMode.IgnoreSchema)
        Dim sXml As String = oXmlSw.ToString

        ' Opruimen
        If Not dsCopy Is Nothing Then
            dsCopy.Dispose()
        End If

        ' XML veldwaarden aanmaken
        Dim htFields As New Hashtable
        Dim htCriteria As New Hashtable

        ' Toevoegen
        htCriteria.Add("RapportID", iRapportID)
        ' The Data column receives the full XML string, and the update targets only rows whose
        ' RapportID equals the given ID.
        htFields.Add("Data", sXml)
        htFields.Add("VorigePeriodeOpnemen", bVorigePeriodeOpnemen)
        htFields.Add("Gecontroleerd", bGecontroleerd)

        ' Vernieuwen
        _database.UpdateRecords("tblXbrlRapportage", htFields, htCriteria)

        Mouse.OverrideCursor = Nothing

    End Sub


#End Region

End Class
End Namespace
