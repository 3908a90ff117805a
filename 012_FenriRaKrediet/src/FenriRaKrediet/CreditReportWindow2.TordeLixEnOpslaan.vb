' Loads the credit report's notes fields and its balance sheet and profit-and-loss figures into
' this window, and saves the report data back. Director, supervisory director and business partner
' rows are read from contact persons into virtualPMdtOverigeToelichtingenMeervoudig, and their
' counts are shown in text boxes. Each TextBox in the balance, profit-and-loss and note popup
' grids is filled by HaalSaldoUitTordeLixElement. That function resolves the element's subcodes,
' conversion factor and SoortTelling from PMfuncties.PMdtElementen, then sums balances through the
' shared PMacc object for the year and period given by HaalTordeLixArgs. Saving first copies form
' data into the tables of PMdsXbrl and then writes that dataset as XML into tblXbrlRapportage.
' Loading clears the dataset and reads the XML back.
Imports BRANODEX.Accountancy
Imports System.Windows
Imports System.Collections
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX

Namespace FenriRaKrediet
Partial Public Class CreditReportWindow2
    Inherits System.Windows.Window

#Region " IFRS / XBRL Rapportage "

#Region " Kredietrapportage / Toelichting (f_Kredietrapportage_Toelichtingen.xaml) "

    ''' <summary>
    ''' Fills the other-notes fields for the relation in pub_iRelatieID. It sets average employee
    ''' counts for the current period (Jaar1) and the previous one (Jaar2), then imports either
    ''' directors and supervisory directors or business partners, depending on the active legal
    ''' form. It does nothing when no relation is set.
    ''' </summary>
    Private Sub ImportRecordOverigeToelichtingen()
        'Functies  
        If pub_iRelatieID = 0 Then Exit Sub
        Dim iRelatieID As Int32 = CInt(pub_iRelatieID)

        'OverigeGegevens tab / Toelichting > tblPMReport
        '--------------------------------------------------
        Dim iAantalMedewJaar1 As Integer = 0
        Dim iAantalMedewJaar2 As Integer = 0
        ' A failed read or conversion leaves the count at 0, or keeps Jaar1 when only the second
        ' read fails; the checks below treat 0 as no data.
        Try
            iAantalMedewJaar1 = CInt(_database.GetValue("AantalMedewJaar1", "tblPMReport", "RelatieID=" & iRelatieID, 0))
            iAantalMedewJaar2 = CInt(_database.GetValue("AantalMedewJaar2", "tblPMReport", "RelatieID=" & iRelatieID, 0))
        Catch ex As Exception
        End Try
        ' A zero count leaves the text boxes as they are. All employees are put under the
        ' Netherlands: for example, 12 gives "12.00" for the total and for the Netherlands, and
        ' "0.00" abroad.
        If iAantalMedewJaar1 <> 0 Then
            txtAverageNumberEmployees.Text = Format(iAantalMedewJaar1, "0.00").ToString
            txtAverageNumberEmployeesNetherlands.Text = Format(iAantalMedewJaar1, "0.00").ToString
            txtAverageNumberEmployeesAbroad.Text = Format(0, "0.00").ToString
        End If
        If iAantalMedewJaar2 <> 0 Then
            txtAverageNumberEmployeesVorigePeriode.Text = Format(iAantalMedewJaar2, "0.00").ToString
            txtAverageNumberEmployeesNetherlandsVorigePeriode.Text = Format(iAantalMedewJaar2, "0.00").ToString
            txtAverageNumberEmployeesAbroadVorigePeriode.Text = Format(0, "0.00").ToString
        End If

        ' This branch and the one below test opposite conditions, so exactly one of them runs on
        ' each call.
        If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then

            ' Arguments 5 and 3 go into the contact-person query. Rows whose FunctieID is 3 become
            ' supervisory directors below, and every other row becomes a managing director.
            Dim strSql As String = PMfuncties.HaalSqlContactpersonenFunctie(iRelatieID, 5, 3)
            Dim dt As New DataTable
            _database.GetData(strSql, dt)
            Dim iAantalBestuurders As Integer
            Dim iAantalCommissarissen As Integer

            Dim dr As DataRow
            ' Select("") returns all rows of the query result.
            For Each dr In dt.Select("")

                Dim sNaam As String
                Dim bBedrijf As Boolean
                ' A non-empty BedrijfsNaam marks a company contact. A company gets its Chamber of
                ' Commerce number instead of initials and a birth date.
                If dr("BedrijfsNaam").ToString <> "" Then
                    bBedrijf = True
                    sNaam = dr("BedrijfsNaam").ToString
                Else
                    bBedrijf = False
                    ' An empty Tussenvoegsels leaves a leading space that Trim removes. When both
                    ' parts are empty the name trims to "" and the row is skipped below.
                    sNaam = (dr("Tussenvoegsels") & " " & dr("Achternaam")).ToString.Trim
                End If

                If sNaam <> "" Then

                    Dim NewRow As DataRow = virtualPMdtOverigeToelichtingenMeervoudig.NewRow
                    ' Every imported row gets a fresh GUID and is marked as current period
                    ' (IsVorigePeriode False).
                    Dim sUniqueID As String = Guid.NewGuid.ToString

                    NewRow.Item("ID") = "ManagingSupervisoryDirectorsSpecification"
                    NewRow.Item("GUID") = sUniqueID
                    NewRow.Item("IsVorigePeriode") = False

                    NewRow.Item("FamilyName") = sNaam
                    If bBedrijf = False Then
                        NewRow.Item("FirstName") = dr("Voorletters").ToString
                        ' DateOfBirth is set only when the value parses as a date; otherwise the
                        ' column keeps its default.
                        If IsDate(dr("Geboortedatum")) Then
                            NewRow.Item("DateOfBirth") = CDate(dr("Geboortedatum"))
                        End If
                    Else
                        NewRow.Item("ManagingSupervisoryDirectorsRegistrationChamberOfCommerce") = dr("KvkNummer").ToString
                    End If
                    If dr("FunctieID") = 3 Then
                        NewRow.Item("DirectorType") = "Commissaris (huidig)"
                    Else
                        NewRow.Item("DirectorType") = "Bestuurder (huidig)"
                    End If

                    ' Rows are appended; nothing in this method removes rows already in the table.
                    virtualPMdtOverigeToelichtingenMeervoudig.Rows.Add(NewRow)
                End If
            Next

            ' The counts are taken after the loop, filtered by ID and by DirectorType text, so
            ' these filter strings must match the texts assigned in the loop exactly.
            iAantalBestuurders = HaalAantalUitDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "ManagingSupervisoryDirectorsSpecification", " AND DirectorType='Bestuurder (huidig)'")
            txtNumberOfManagingDirectorsInFTEs.Text = Format(iAantalBestuurders, "0").ToString

            iAantalCommissarissen = HaalAantalUitDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "ManagingSupervisoryDirectorsSpecification", " AND DirectorType='Commissaris (huidig)'")
            txtNumberOfSupervisoryDirectorsInFTEs.Text = Format(iAantalCommissarissen, "0").ToString

        End If

        If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then

            ' Arguments 8 and 0 select the contacts that become business partner rows. Unlike the
            ' branch above there is no company case, and every row is treated as a person.
            Dim strSql As String = PMfuncties.HaalSqlContactpersonenFunctie(iRelatieID, 8, 0)
            Dim dt As New DataTable
            _database.GetData(strSql, dt)
            Dim iAantalOndernemingspartners As Integer

            Dim dr As DataRow
            For Each dr In dt.Select("")

                Dim sNaam As String = (dr("Tussenvoegsels") & " " & dr("Achternaam")).ToString.Trim

                If sNaam <> "" Then

                    Dim sVoorletters As String = dr("Voorletters").ToString

                    Dim NewRow As DataRow = virtualPMdtOverigeToelichtingenMeervoudig.NewRow
                    Dim sUniqueID As String = Guid.NewGuid.ToString

                    NewRow.Item("ID") = "BusinessPartnersSpecification"
                    NewRow.Item("GUID") = sUniqueID
                    NewRow.Item("IsVorigePeriode") = False

                    NewRow.Item("FirstName") = sVoorletters
                    NewRow.Item("FamilyName") = sNaam
                    If IsDate(dr("Geboortedatum")) Then
                        NewRow.Item("DateOfBirth") = CDate(dr("Geboortedatum"))
                    End If

                    virtualPMdtOverigeToelichtingenMeervoudig.Rows.Add(NewRow)

                End If
            Next

            ' An empty extra filter counts all BusinessPartnersSpecification rows.
            iAantalOndernemingspartners = HaalAantalUitDataTable(virtualPMdtOverigeToelichtingenMeervoudig, "BusinessPartnersSpecification", "")
            txtNumberOfBusinessPartnersInFTEs.Text = Format(iAantalOndernemingspartners, "0").ToString

            ' Called only after the partner rows and their count are in place.
            GelijkTrekkenVennotenToelichtingBalans()

        End If

    End Sub

    ''' <summary>
    ''' Fills the profit appropriation provision text and selects the intermediary report type from
    ''' the stored report record for the relation. It returns at once when no relation is set.
    ''' </summary>
    Private Sub ImportRecordOverigeGegevens()
        'Functies
        If pub_iRelatieID = 0 Then Exit Sub

        'Statutaire bepalingen tblPMReport
        '-----------------------------------
        txtProvisionsArticlesAssociationProfitAppropriation.Text = PMfuncties.HaalNibovOfStatutaireBepalingen(_database, CInt(pub_iRelatieID), True)

        'OverigeGegevens tab / Kredietrapportage > tblXBRLRapportage
        '--------------------------------------------
        Dim strSql As String = PMfuncties.HaalSqlImportRecordOverigeGegevens(CInt(pub_iRelatieID))
        Dim oRdr As System.Data.Odbc.OdbcDataReader = _database.GetReader(strSql)
        Try
            ' The flags are checked in the order chkRappSamVerkl, chkRappAccVerkl,
            ' chkRappBeoordVerkl, and the first true one picks index 0, 1 or 2. With several rows,
            ' the last row that has a true flag decides. When no flag is true, the selection is
            ' left unchanged.
            While oRdr.Read
                ' The string from ToString is converted implicitly to Boolean. Text that is not a
                ' Boolean raises an exception, which the empty Catch swallows, ending the loop.
                If oRdr.Item("chkRappSamVerkl").ToString Then
                    cmbIntermediaryReportType.SelectedIndex = 0
                ElseIf oRdr.Item("chkRappAccVerkl").ToString Then
                    cmbIntermediaryReportType.SelectedIndex = 1
                ElseIf oRdr.Item("chkRappBeoordVerkl").ToString Then
                    cmbIntermediaryReportType.SelectedIndex = 2
                End If
            End While
        Catch ex As Exception
        End Try
        ' Closing sits outside the Try, so the reader is also closed after a swallowed exception.
        oRdr.Close()
    End Sub

    ''' <summary>
    ''' Walks fifteen grids in a fixed order (balance, profit and loss, then the note popups). In
    ''' each grid it fills every TextBox found among the grid's Children with the balance of the
    ''' element that the TextBox name points to.
    ''' </summary>
    Private Sub ImportTordeLixBalansWenV()
        Dim grd As Grid = Nothing

        ' To add a grid, raise the upper bound and add a branch; an index without a branch would
        ' reuse the previous grid.
        For x As Integer = 1 To 15
            If x = 1 Then
                grd = grdBalans
            ElseIf x = 2 Then
                grd = grdWenv
            ElseIf x = 3 Then
                grd = grdPopupToelichtingBalansVasteBedrijfsmiddelen
            ElseIf x = 4 Then
                grd = grdPopupToelichtingBalansOverigeEffecten
            ElseIf x = 5 Then
                grd = grdPopupToelichtingBalansHandelsvorderingen
            ElseIf x = 6 Then
                grd = grdPopupToelichtingBalansAandelenkapitaal
            ElseIf x = 7 Then
                grd = grdPopupToelichtingBalansOverigeVoorzieningen
            ElseIf x = 8 Then
                grd = grdPopupToelichtingBalansHandelscrediteuren
            ElseIf x = 9 Then
                grd = grdPopupToelichtingBalansKortlopendeSchulden
            ElseIf x = 10 Then
                grd = grdPopupToelichtingWenVOverigeBedrijfsopbrengsten
            ElseIf x = 11 Then
                grd = grdPopupToelichtingWenVKostenUitbesteedWerk
            ElseIf x = 12 Then
                grd = grdPopupToelichtingWenVPersoneelskosten
            ElseIf x = 13 Then
                grd = grdPopupToelichtingWenVAfschrijvingenIvaMva
            ElseIf x = 14 Then
                grd = grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva
            ElseIf x = 15 Then
                grd = grdPopupToelichtingWenVOverigeBedrijfskosten
            End If

            ' Only direct children are visited, so text boxes nested inside other panels are not
            ' filled.
            For Each oCtrl As Object In grd.Children
                If TypeOf (oCtrl) Is TextBox Then
                    With CType(oCtrl, TextBox)
                        ' The first three characters of the control name are dropped to get the
                        ' element ID; for example, a TextBox named "txtAbc" looks up element
                        ' "Abc".
                        .Text = HaalSaldoUitTordeLixElement(.Name.Substring(3))
                    End With
                End If
            Next

        Next

    End Sub

    'Deze functie haalt de Subcodes op voor sElement en deze worden aan de hand hiervan geaggregeerd. 
    Private Function HaalSaldoUitTordeLixElement(ByVal sElement As String) As String
        'Functies

        '1e controle Element
        Dim sSubcodes As String = HaalSubcodesVanElement(sElement)
        ' An element with no subcodes, or one missing from PMdtElementen, yields an empty string,
        ' which clears the TextBox.
        If sSubcodes = "" Then Return ""

        '2e controle argumenten voor berekening saldi
        Dim iRelatieID As Integer = 0, iJaar As Integer = 0, iPeriode As Integer = 0
        ' Passing True asks for the previous-period year and period when bVorigePeriode is set.
        If HaalTordeLixArgs(iRelatieID, iJaar, iPeriode, True) = False Then Return ""

        ' PMacc is created once and reused by every later call.
        If PMacc Is Nothing Then PMacc = New BRANODEX.Accountancy(_database)

        Dim sResult As String = ""
        Dim dblSaldo As Double = 0

        ' These defaults stay when the element row gives no value: no subcodes to ignore, factor
        ' 1, and no SoortTelling.
        Dim sSubcodesNegeren As String = "", oOmrekenfactor As Integer = 1, oSoortTelling As SoortTelling = Nothing, sOmschrijving As String = ""
        HaalSubcodeGegevensVanElement(sElement, sSubcodesNegeren, oOmrekenfactor, oSoortTelling, sOmschrijving)
        ZetToolTipEnOmschrijvingTordeLixElement(sSubcodes, sSubcodesNegeren, oOmrekenfactor, oSoortTelling, sOmschrijving)

        Dim aSubcodes() As String = Split(sSubcodes, ";")
        Dim aSubcodesNegeren() As String = Nothing
        If sSubcodesNegeren <> "" Then aSubcodesNegeren = Split(sSubcodesNegeren, ";")

        ' An enum compared with Nothing is compared with its zero default, so the per-subcode
        ' branch runs only when the element set a non-zero SoortTelling.
        If oSoortTelling <> Nothing Then

            ' Any details table left by an earlier calculation is discarded before the new sums
            ' start.
            If Not PMacc.dtDetails Is Nothing Then
                PMacc.dtDetails.Dispose()
                PMacc.dtDetails = Nothing
            End If
            dblSaldo = 0
            Dim iExceptionCounter As Integer = 0
            ' Each subcode is queried on its own and the balances are added up.
            For Each sSubcode As String In aSubcodes
                Select Case sSubcode

                    ' For the listed subcodes, SoortTelling is passed to GetSaldo. The counter
                    ' rises only when the running total is non-zero after the call, so a zero
                    ' result on a zero total does not count as data.
                    Case "20410", "20420", "20510", "20910", "20920", "20930", "20940", "20950", "20960", "300370", "20370"
                        Try
                            ' A NoDataException adds nothing and leaves the counter unchanged; any
                            ' other exception makes the whole element return "".
                            dblSaldo += PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, New String() {sSubcode}, aSubcodesNegeren, Nothing, bTordeLixGrondslagFiscaal, 0, oSoortTelling, True)
                            If dblSaldo <> 0 Then iExceptionCounter += 1
                        Catch exNodata As BRANODEX.Accountancy.NoDataException
                        Catch ex As Exception
                            Return ""

                        End Try

                    Case Else
                        Try
                            ' Other subcodes are queried without SoortTelling, and every
                            ' successful call counts as data even when it returns 0.
                            dblSaldo += PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, New String() {sSubcode}, aSubcodesNegeren, Nothing, bTordeLixGrondslagFiscaal, 0, Nothing, True)
                            iExceptionCounter += 1
                        Catch exNodata As BRANODEX.Accountancy.NoDataException
                        Catch ex As Exception
                            Return ""

                        End Try

                End Select

            Next

            ' When no subcode produced data, the box stays empty rather than showing "0". Example:
            ' balances 1200.4 and 300.3 with factor -1 give 1500.7 * -1 = -1500.7, formatted as
            ' "-1501".
            If iExceptionCounter = 0 Then
                sResult = ""
            Else
                sResult = Format(CDbl(dblSaldo * oOmrekenfactor), "0")
            End If

        Else

            Try
                ' Without a SoortTelling, all subcodes go to GetSaldo in one call, with False as
                ' the last argument instead of True. Here a result of 0 is shown as "0", unlike in
                ' the branch above.
                dblSaldo = PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, aSubcodes, aSubcodesNegeren, Nothing, bTordeLixGrondslagFiscaal, 0, Nothing, False)
                sResult = Format(CDbl(dblSaldo * oOmrekenfactor), "0")
            Catch exNodata As BRANODEX.Accountancy.NoDataException
                sResult = ""
            Catch ex As Exception
                sResult = ""
            End Try

        End If

        Return sResult

    End Function

    'Deze functie haalt het totaal saldo op van de sSubcodes en deze worden niet geaggregeerd
    Private Function HaalSaldoUitTordeLixSubcodes(ByVal sSubcodes As String) As String
        'Functies       

        'Subcodes controle
        If sSubcodes = "" Then Return ""

        'argumenten voor berekening saldi
        Dim iRelatieID As Integer = 0, iJaar As Integer = 0, iPeriode As Integer = 0
        ' Without the optional argument, the current year and period are used even when
        ' bVorigePeriode is set.
        If HaalTordeLixArgs(iRelatieID, iJaar, iPeriode) = False Then Return ""

        If PMacc Is Nothing Then PMacc = New BRANODEX.Accountancy(_database)

        Dim sResult As String = ""

        ' Subcodes are separated by semicolons, so "a;b" becomes two entries; an empty segment
        ' from a trailing semicolon stays in the array.
        Dim aSubcodes() As String = Split(sSubcodes, ";")

        ' Any exception, including NoDataException, yields "".
        Try
            ' No conversion factor or SoortTelling is applied here, unlike in
            ' HaalSaldoUitTordeLixElement.
            sResult = Format(PMacc.GetSaldo(iRelatieID, iJaar, iPeriode, aSubcodes, bTordeLixGrondslagFiscaal), "0")
        Catch exNodata As BRANODEX.Accountancy.NoDataException
            sResult = ""
        Catch ex As Exception
            sResult = ""
        End Try

        Return sResult

    End Function

    'Declareerd de relatieID voor welke de Base Balance geimporteerd of berekend dient te worden.
    'Declareerd ook het JAAR en de PERIODE (feitelijk wijzigingsdatum?) van de Base Balance die geimporteerd of berekend dient te worden?!
    Private Function HaalTordeLixArgs(ByRef iRelatieID As Integer, ByRef iJaar As Integer, ByRef iPeriode As Integer, _
                                            Optional ByVal bExplicietVorigePeriodeIndienVorigePeriode As Boolean = False) As Boolean
        'Declareerd de relatieID voor welke de Base Balance geimporteerd of berekend dient te worden.
        iRelatieID = CInt(pub_iRelatieID)

        'Declareerd het JAAR en de PERIODE (feitelijk wijzigingsdatum?) van de Base Balance die geimporteerd of berekend dient te worden.
        iJaar = iTordeLixJaar
        iPeriode = iTordeLixPeriode

        'Indien de vorige periode (het vorig boekjaar) geimporteerd of berekend dient te worden.
        If bExplicietVorigePeriodeIndienVorigePeriode And bVorigePeriode Then
            'Dan wordt het JAAR en de PERIODE (feitelijk wijzigingsdatum?) van de Base Balance voor het voorgaande jaar geimporteerd of berekend.
            iJaar = iTordeLixJaarVorig
            ' Previous-period values apply only when the caller asks for them and bVorigePeriode
            ' is set; otherwise the current iTordeLixJaar and iTordeLixPeriode stay.
            iPeriode = iTordeLixPeriodeVorig
        End If

        ' A zero relation, year or period means no balance can be computed, and the callers then
        ' return "".
        If iRelatieID = 0 Or iJaar = 0 Or iPeriode = 0 Then Return False

        Return True
    End Function

    ''' <summary>
    ''' Looks up the element by ID in PMfuncties.PMdtElementen and returns the Subcodes of the first
    ''' matching row, or "" when no row matches.
    ''' </summary>
    Private Function HaalSubcodesVanElement(ByVal sElement As String) As String
        Dim aElementen() As DataRow
        aElementen = PMfuncties.PMdtElementen.Select("ID='" & sElement & "'")

        If aElementen.Count = 0 Then
            Return ""
        Else
            Return aElementen.First.Item("Subcodes").ToString
        End If
    End Function

    ''' <summary>
    ''' Fills the ByRef outputs from the first matching element row. When no row matches, each
    ''' output keeps the value the caller passed in.
    ''' </summary>
    Private Sub HaalSubcodeGegevensVanElement(ByVal sElement As String, _
                                              ByRef sSubcodesAf As String, _
                                              ByRef iOmrekenfactor As Integer, _
                                              ByRef iSoortTelling As SoortTelling, _
                                              ByRef sOmschrijving As String)
        'Functies

        Dim aElementen() As DataRow
        aElementen = PMfuncties.PMdtElementen.Select("ID='" & sElement & "'")

        If aElementen.Count <> 0 Then

            Dim drElement As DataRow = aElementen.First

            sSubcodesAf = drElement.Item("SubcodesNegeren").ToString
            sOmschrijving = drElement.Item("Omschrijving").ToString
            ' A blank or non-numeric Omrekenfactor leaves the caller's factor unchanged (1 when
            ' called from HaalSaldoUitTordeLixElement).
            Try
                iOmrekenfactor = CInt(drElement.Item("Omrekenfactor").ToString)
            Catch ex As Exception
            End Try
            Try
                ' An empty or unrecognised SoortTelling text sets nothing, so the caller's default
                ' stays.
                Select Case drElement.Item("SoortTelling").ToString
                    Case ""
                    Case "PositiefIndividueel" : iSoortTelling = SoortTelling.PositiefIndividueel
                    Case "PositiefGroep" : iSoortTelling = SoortTelling.PositiefGroep
                    Case "NegatiefIndividueel" : iSoortTelling = SoortTelling.NegatiefIndividueel
                    Case "NegatiefGroep" : iSoortTelling = SoortTelling.NegatiefGroep
                End Select
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns False only when the user cancels. Yes saves and returns True, and No returns True
    ''' without saving. With no active report, nothing is asked and True is returned.
    ''' </summary>
    Private Function CheckOpslaan() As Boolean
        'Functies

        CheckOpslaan = True

        'Indien er een (IFRS)rapportage is geopend controleerd of deze is opgeslagen
        If iActieveRapportage <> 0 Then

            Dim sMsg As String = "Wilt u de huidige rapportage opslaan?" & Environment.NewLine & Environment.NewLine & _
                                 "Indien u voor 'Nee' kiest gaan alle gewijzigde gegevens, nadat u de laatste keer heeft opgeslagen, verloren."
            Dim oBtns As MessageBoxButton = MessageBoxButton.YesNoCancel
            Dim oResult As MessageBoxResult = PMmisc.Question(sMsg, oBtns, Me)

            ' Any answer other than No, Yes or Cancel also returns True without saving.
            If oResult <> MessageBoxResult.No Then
                If oResult = MessageBoxResult.Yes Then
                    OpslaanInDatabase()
                ElseIf oResult = MessageBoxResult.Cancel Then
                    CheckOpslaan = False
                End If
            Else
                'Tab sluiten zonder opslaan
            End If
        End If
    End Function

    ''' <summary>
    ''' Form values must be copied into the tables before the XML is built; otherwise the stored XML
    ''' would miss the latest edits.
    ''' </summary>
    Private Sub OpslaanInDatabase()
        If iActieveRapportage = 0 Then Exit Sub
        'Per table opslaan
        OpslaanDataVanFormulierInDataTables()
        'Opslaan DataSet als XML in de database.
        OpslaanDataXML(iActieveRapportage)
    End Sub

    ''' <summary>
    ''' Returns False when the stored Data is empty. The dataset has already been cleared by then,
    ''' so no rows from an earlier report remain.
    ''' </summary>
    Private Function InlezenDataXML(ByVal iRapportID As Integer) As Boolean
        InlezenDataXML = True

        ' An empty string is the default when no record matches, which leads to a False result
        ' below.
        Dim sData As String = _database.GetValue("Data", "tblXbrlRapportage", "RapportID=" & iRapportID, "")

        Mouse.OverrideCursor = Cursors.Wait

        'Opschonen
        OpschonenDataSet()

        'Load data from XML Read from Text 
        If sData <> "" Then
            Dim srXml As New System.IO.StringReader(sData)
            ' With IgnoreSchema, any inline schema in the XML is not applied, and only data
            ' matching the dataset's existing tables and columns is loaded.
            PMdsXbrl.ReadXml(srXml, System.Data.XmlReadMode.IgnoreSchema)
        Else
            InlezenDataXML = False
        End If

        'Bij uitval van verbinding 
        PMmisc.DoEvents()

        Mouse.OverrideCursor = Nothing

    End Function

    ''' <summary>
    ''' Serialises PMdsXbrl to XML and writes it, together with the two flags, into the
    ''' tblXbrlRapportage record for iRapportID.
    ''' </summary>
    Private Sub OpslaanDataXML(ByVal iRapportID As Integer)

        Mouse.OverrideCursor = Cursors.Wait
        'Data DataSet als XML opslaan in de database

        'Kopie maken van dataset
        Dim dsXbrlCopy = PMdsXbrl.Copy

        'columnen welke niet worden opgeslagen verwijderen
        Try
            ' Columns are removed from the copy only, so the live dataset keeps them for the form.
            For Each dt As DataTable In dsXbrlCopy.Tables
                If dt.Columns.Contains("______") Then
                    dt.Columns.Remove("______")
                End If
            Next
        Catch ex As Exception
        End Try

        'Dataset overzetten naar XML
        Dim stwrWriteXml As New System.IO.StringWriter()
        ' IgnoreSchema writes the data without a schema, matching the way InlezenDataXML reads it
        ' back.
        dsXbrlCopy.WriteXml(stwrWriteXml, System.Data.XmlWriteMode.IgnoreSchema)
        Dim sData As String = stwrWriteXml.ToString

        If (Not dsXbrlCopy Is Nothing) Then
            dsXbrlCopy.Dispose()
        End If

        'Opslaan in database
        Dim oValues As New Hashtable, oKeyValues As New Hashtable

        ' The record is matched on RapportID, and its Data, VorigePeriodeOpnemen and Gecontroleerd
        ' columns are overwritten.
        oKeyValues.Add("RapportID", iRapportID)

        oValues.Add("Data", sData)
        oValues.Add("VorigePeriodeOpnemen", bVorigePeriodeOpnemen)
        oValues.Add("Gecontroleerd", bGecontroleerd)
        _database.UpdateRecords("tblXbrlRapportage", oValues, oKeyValues)

        Mouse.OverrideCursor = Nothing
    End Sub

#End Region

#End Region

End Class
End Namespace
