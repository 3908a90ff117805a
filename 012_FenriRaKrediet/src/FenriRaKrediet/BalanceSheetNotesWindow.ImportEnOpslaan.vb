' Fills the notes form from stored data and keeps its data set in the database. It copies employee
' counts, directors or partners and the report type from the relation's records, and reads balance
' and profit-and-loss amounts from the accounts. For amounts, each text box's name minus its
' three-letter prefix is an element ID. HaalSaldoUitTordeLixElement maps that ID to subcodes
' through PMfuncties.PMdtElementen, HaalTordeLixArgs picks the year and period, and the shared
' PMacc instance returns the balance. Saving writes the form into PMdsXbrl first and then stores
' that data set as XML, while loading clears the data set and reads the XML back. The methods
' share pub_iRelatieID, sActieveRechtsvorm and bVorigePeriode.
Imports System.ComponentModel
Imports System.IO
Imports System.Windows
Imports System.Windows.Controls
Imports System.Windows.Input
Imports BRANODEX

Namespace FenriRaKrediet
Partial Public Class BalanceSheetNotesWindow
    Inherits Window
    Implements INotifyPropertyChanged

#Region "Overige mogelijkheden cfm XBRL vragenlijst page 3"
    Private Sub ImportRecordOverigeToelichtingen()

        ' With no relation selected (ID 0) nothing is imported and every box keeps its current
        ' text.
        If pub_iRelatieID <> 0 Then
            Dim sSQL As String

            Dim iRelatieID As Integer
            iRelatieID = pub_iRelatieID

            'Importeren aantal medewerkers
            Dim iAantalMedewDezeJaar As Integer = 0
            Dim iAantalMedewVorigeJaar As Integer = 0
            Try
                ' Both counts stay 0 when the lookup throws, because the empty catch below leaves
                ' the defaults in place. A zero count then leaves the boxes untouched.
                iAantalMedewDezeJaar = PMdb.GetValue("AantalMedewJaar1", "tblPMReport", "RelatieID=" & iRelatieID, 0)
                iAantalMedewVorigeJaar = PMdb.GetValue("AantalMedewJaar2", "tblPMReport", "RelatieID=" & iRelatieID, 0)
            Catch ex As Exception
            End Try

            If iAantalMedewDezeJaar <> 0 Then
                ' All employees are booked as working in the Netherlands and none abroad. For
                ' example, 12 becomes "12.00", with the decimal separator of the current culture.
                txtAverageNumberEmployees.Text = Format(iAantalMedewDezeJaar, "0.00").ToString
                txtAverageNumberEmployeesNetherlands.Text = Format(iAantalMedewDezeJaar, "0.00").ToString
                txtAverageNumberEmployeesAbroad.Text = Format(0, "0.00").ToString
            End If
            If iAantalMedewVorigeJaar <> 0 Then
                txtAverageNumberEmployeesVorigePeriode.Text = Format(iAantalMedewVorigeJaar, "0.00").ToString
                txtAverageNumberEmployeesNetherlandsVorigePeriode.Text = Format(iAantalMedewVorigeJaar, "0.00").ToString
                txtAverageNumberEmployeesAbroadVorigePeriode.Text = Format(0, "0.00").ToString
            End If

            'Importeren bestuurders BV/NV
            'Eerste deel toelichting alleen bij BV en NV
            If sActieveRechtsvorm = "Besloten vennootschap" Or sActieveRechtsvorm = "Naamloze vennootschap" Then
                ' The resulting rows must carry BedrijfsNaam, Tussenvoegsels, Achternaam,
                ' Voorletters, Geboortedatum, KvkNummer and FunctieID, because the loop below
                ' reads each of those columns.
                sSQL = PMfuncties.HaalSqlContactpersonenFunctie(iRelatieID, 5, 3)
                Dim dtBestuurdersCommissarissenVoorImport = New DataTable
                PMdb.GetData(sSQL, dtBestuurdersCommissarissenVoorImport)

                'Loop door data
                Dim dr As DataRow
                Dim dtFound() As DataRow
                'Aantal contactpersonen met bepaalde functie (bestuurder(5) of commissaris(8)) en gecontroleerd pakket = gecontroleerd,
                'wordt bepaald door verplichte velden: achternaam vullen, en bij NV en BV overige velden vullen
                dtFound = dtBestuurdersCommissarissenVoorImport.Select("")
                For Each dr In dtFound
                    Dim sCorName As String
                    Dim bCorNameIsCompany As Boolean
                    ' A filled company name marks the contact as a legal entity. For such a row
                    ' the family name holds the company name and the Chamber of Commerce number is
                    ' stored, with no initials or birth date.
                    If dr("BedrijfsNaam").ToString <> "" Then
                        bCorNameIsCompany = True
                        sCorName = dr("BedrijfsNaam").ToString
                    Else
                        bCorNameIsCompany = False
                        ' The prefix and surname are joined and trimmed, so "van" and "Dijk" give
                        ' "van Dijk", and an empty prefix with "Jansen" gives "Jansen".
                        sCorName = (dr("Tussenvoegsels") & " " & dr("Achternaam")).ToString.Trim
                    End If

                    ' Contacts with neither a company name nor a surname are skipped and are not
                    ' counted.
                    If sCorName <> "" Then
                        Dim drToeTeVoegen As DataRow
                        drToeTeVoegen = virtualPMdtOverigeToelichtingenMeervoudig.NewRow
                        Dim sGUID As String
                        ' Every imported row gets a fresh GUID. Rows already in the table are not
                        ' removed or matched, so importing again appends another set.
                        sGUID = System.Guid.NewGuid.ToString
                        drToeTeVoegen("ID") = "ManagingSupervisoryDirectorsSpecification"
                        drToeTeVoegen("GUID") = sGUID
                        ' Imported rows always belong to the current period, never to the previous
                        ' one.
                        drToeTeVoegen("IsVorigePeriode") = False
                        drToeTeVoegen("FamilyName") = sCorName
                        If Not bCorNameIsCompany Then
                            drToeTeVoegen("FirstName") = dr("Voorletters").ToString
                            ' A birth date that does not parse leaves DateOfBirth unset instead of
                            ' failing the row.
                            If IsDate(dr("Geboortedatum")) Then
                                drToeTeVoegen("DateOfBirth") = CDate(dr("Geboortedatum"))
                            End If
                        Else
                            drToeTeVoegen("ManagingSupervisoryDirectorsRegistrationChamberOfCommerce") = dr("KvkNummer").ToString
                        End If
                        ' Only FunctieID 3 becomes a supervisory director. Every other function
                        ' value returned by the query is stored as a managing director.
                        If dr("FunctieID") = 3 Then
                            drToeTeVoegen("DirectorType") = "Commissaris (huidig)"
                        Else
                            drToeTeVoegen("DirectorType") = "Bestuurder (huidig)"
                        End If
                        'XBRL lijst is niet vooraf gevuld met rollen
                        virtualPMdtOverigeToelichtingenMeervoudig.Rows.Add(drToeTeVoegen)
                    End If
                Next
                'Na toevoegen van alle rijen de contactpersonen tellen
                Dim iAantalBestuurder As Integer = HaalAantalUitDataTable(virtualPMdtOverigeToelichtingenMeervoudig,
                                                                          "ManagingSupervisoryDirectorsSpecification",
                                                                          " AND DirectorType='Bestuurder (huidig)'")
                ' The counts are taken after the loop, so they include the rows just added. Format
                ' with "0" shows them as whole numbers, such as "2".
                txtNumberOfManagingDirectorsInFTEs.Text = Format(iAantalBestuurder, "0").ToString
                Dim iAantalCommmissaris As Integer = HaalAantalUitDataTable(virtualPMdtOverigeToelichtingenMeervoudig,
                                                                          "ManagingSupervisoryDirectorsSpecification",
                                                                          " AND DirectorType='Commissaris (huidig)'")
                txtNumberOfSupervisoryDirectorsInFTEs.Text = Format(iAantalCommmissaris, "0").ToString
            End If
            'Tweede deel toelichting alleen bij niet  BV en NV
            If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
                ' Partners are always treated as persons. There is no company-name branch, and the
                ' surname alone decides whether a row is added.
                sSQL = PMfuncties.HaalSqlContactpersonenFunctie(iRelatieID, 8, 0)
                Dim dtFirmanten = New DataTable
                PMdb.GetData(sSQL, dtFirmanten)

                'Loop door data
                Dim dr As DataRow
                Dim dtFound() As DataRow
                dtFound = dtFirmanten.Select("")
                For Each dr In dtFound
                    Dim sCorName As String
                    sCorName = (dr("Tussenvoegsels") & " " & dr("Achternaam")).ToString.Trim
                    If sCorName <> "" Then
                        'In deze lijst niet voorin naam opnemen
                        Dim sCorInitials As String = dr("Voorletters").ToString
                        Dim drToeTeVoegen As DataRow
                        drToeTeVoegen = virtualPMdtOverigeToelichtingenMeervoudig.NewRow
                        Dim sGUID As String
                        sGUID = System.Guid.NewGuid.ToString
                        drToeTeVoegen("ID") = "BusinessPartnersSpecification"
                        drToeTeVoegen("GUID") = sGUID
                        drToeTeVoegen("IsVorigePeriode") = False
                        'Verder weer gelijk
                        drToeTeVoegen("FirstName") = sCorInitials 'Voorletters
                        drToeTeVoegen("FamilyName") = sCorName
                        If IsDate(dr("Geboortedatum")) Then
                            drToeTeVoegen("DateOfBirth") = CDate(dr("Geboortedatum"))
                        End If

                        virtualPMdtOverigeToelichtingenMeervoudig.Rows.Add(drToeTeVoegen)
                    End If
                Next
                'Na toevoegen van alle rijen de contactpersonen tellen
                Dim iAantalVennoot As Integer = HaalAantalUitDataTable(virtualPMdtOverigeToelichtingenMeervoudig,
                                                                          "BusinessPartnersSpecification",
                                                                          "")
                txtNumberOfBusinessPartnersInFTEs.Text = Format(iAantalVennoot, "0").ToString

                'toevoegen gelijktrekken vennotentoelichting uit balans
                GelijkTrekkenVennotenToelichtingBalans()
            End If
        End If

    End Sub

    Private Sub ImportRecordOverigeGegevens()
        ' Without a relation the report-type combo and the profit-appropriation text are left
        ' unchanged.
        If pub_iRelatieID = 0 Then
            Exit Sub
        End If

        txtProvisionsArticlesAssociationProfitAppropriation.Text = _
            PMfuncties.HaalNibovOfStatutaireBepalingen(PMdb, CInt(pub_iRelatieID), True)

        Dim sSQL As String = PMfuncties.HaalSqlImportRecordOverigeGegevens(CInt(pub_iRelatieID))
        Dim dr1 As Odbc.OdbcDataReader = PMdb.GetReader(sSQL)
        Try
            ' With more than one row, the last row with a checked box decides the report type. An
            ' empty flag counts as not checked.
            While dr1.Read
                'rapporttype - maar een mogelijk
                If dr1("chkRappSamVerkl").ToString <> "" AndAlso CBool(dr1("chkRappSamVerkl").ToString) Then
                    ' Within one row the flags are checked in order: compilation first, then
                    ' audit, then review. The first flag that is set and true picks the combo
                    ' index, and a row with none of them set leaves the selection as it was.
                    cmbIntermediaryReportType.SelectedIndex = 0
                Else
                    If dr1("chkRappAccVerkl").ToString <> "" AndAlso CBool(dr1("chkRappAccVerkl").ToString) Then
                        cmbIntermediaryReportType.SelectedIndex = 1
                    Else
                        If dr1("chkRappBeoordVerkl").ToString <> "" AndAlso CBool(dr1("chkRappBeoordVerkl").ToString) Then
                            cmbIntermediaryReportType.SelectedIndex = 2
                        End If
                    End If
                End If
            End While
        Catch ex As Exception
        End Try

        ' The reader is closed after the loop whether or not reading threw, because the catch
        ' above absorbs the error. Any index already set is kept.
        dr1.Close()
    End Sub
#End Region


#Region "Balans- Winst- en verliesrekening"
    Private Sub ImportTordeLixBalansWenV()

        Dim grdControl As Grid

        'Grids in scherm omlopen
        For i As Integer = 1 To 15
            If i = 1 Then
                grdControl = grdBalans
            ElseIf i = 2 Then
                grdControl = grdWenv
            ElseIf i = 3 Then
                grdControl = grdPopupToelichtingBalansVasteBedrijfsmiddelen
            ElseIf i = 4 Then
                grdControl = grdPopupToelichtingBalansOverigeEffecten
            ElseIf i = 5 Then
                grdControl = grdPopupToelichtingBalansHandelsvorderingen
            ElseIf i = 6 Then
                grdControl = grdPopupToelichtingBalansAandelenkapitaal
            ElseIf i = 7 Then
                grdControl = grdPopupToelichtingBalansOverigeVoorzieningen
            ElseIf i = 8 Then
                grdControl = grdPopupToelichtingBalansHandelscrediteuren
            ElseIf i = 9 Then
                grdControl = grdPopupToelichtingBalansKortlopendeSchulden
            ElseIf i = 10 Then
                grdControl = grdPopupToelichtingWenVOverigeBedrijfsopbrengsten
            ElseIf i = 11 Then
                grdControl = grdPopupToelichtingWenVKostenUitbesteedWerk
            ElseIf i = 12 Then
                grdControl = grdPopupToelichtingWenVPersoneelskosten
            ElseIf i = 13 Then
                grdControl = grdPopupToelichtingWenVAfschrijvingenIvaMva
            ElseIf i = 14 Then
                grdControl = grdPopupToelichtingWenVOverigeWaardeveranderingIvaMva
            ElseIf i = 15 Then
                grdControl = grdPopupToelichtingWenVOverigeBedrijfskosten
            End If

            ' Only direct children that are TextBoxes are filled. Boxes nested inside other panels
            ' of a grid are not reached by this loop.
            For Each txb As Object In grdControl.Children
                If TypeOf txb Is TextBox Then
                    Dim txbHulp As TextBox
                    txbHulp = CType(txb, TextBox)
                    ' The name minus its first three characters is the element ID, so "txtFoo"
                    ' looks up element "Foo". A box whose element has no subcodes or no data
                    ' becomes empty.
                    txbHulp.Text = HaalSaldoUitTordeLixElement(txbHulp.Name.Substring(3))
                End If
            Next
        Next
    End Sub

    Private Sub ImportTordeLixPriveOpnamesEnStortingen()

        'Alleen bij eenmanszaak en maatschap
        If sActieveRechtsvorm <> "Besloten vennootschap" And sActieveRechtsvorm <> "Naamloze vennootschap" Then
            '- Priveontrékkingen (str) - Priveopnames (tb) - privestortingen (txb)
            Dim txbPrive As TextBox
            Dim txbIntake As TextBox
            ' bVorigePeriode decides which pair of boxes is filled. HaalSaldoUitTordeLixElement
            ' also reads it, through HaalTordeLixArgs, to pick the period.
            If bVorigePeriode Then
                txbIntake = txtPrivateIntakesNaturalPersonsVorigePeriode
                txbPrive = txtPrivateDepositesNaturalPersonsVorigePeriode
            Else
                txbIntake = txtPrivateIntakesNaturalPersons
                txbPrive = txtPrivateDepositesNaturalPersons
            End If

            ' The previous-period boxes share the element ID of the current ones, e.g.
            ' "txtPrivateIntakesNaturalPersonsVorigePeriode" becomes
            ' "PrivateIntakesNaturalPersons"; which period is read follows bVorigePeriode in
            ' HaalTordeLixArgs.
            txbIntake.Text = HaalSaldoUitTordeLixElement(txbIntake.Name.Substring(3).Replace("VorigePeriode", ""))
            txbPrive.Text = HaalSaldoUitTordeLixElement(txbPrive.Name.Substring(3).Replace("VorigePeriode", ""))
        End If
    End Sub
#End Region

#Region "Posten uit Balans and Wenst voor XBRL vragenlijst"
    'Hulpfunctie voor importeren balances en WenV
    Private Function HaalSaldoUitTordeLixElement(ByVal sElement As String,
                              Optional bExplicietVorigePeriodeIndienHuidigePeriode As Boolean = False) As String
        'Haal subcodes
        Dim sSubcodes As String = HaalSubcodesVanElement(sElement)
        ' An element that is not in the mapping, or has no subcodes, yields an empty string rather
        ' than "0".
        If sSubcodes = "" Then
            Return ""
        End If

        'haal bedragen en geef terug op format "0"
        Dim iAdmID As Integer
        Dim iJaar As Integer
        Dim iPeriode As Integer
        'Met optie tot afdwingen vorige jaar 
        If Not HaalTordeLixArgs(iAdmID, iJaar, iPeriode, True, bExplicietVorigePeriodeIndienHuidigePeriode) Then
            Return ""
        End If

        'Accountancyclass initialiseren
        If PMacc Is Nothing Then PMacc = New BRANODEX.Accountancy(PMdb)

        Dim sValue As String = ""
        Dim dValue As Double = 0
        Dim sSubcodesAftrek As String = ""
        ' These values are the defaults for elements whose mapping row leaves a field empty or
        ' unparsable, because HaalSubcodeGegevensVanElement only overwrites what it can read.
        Dim iOmrekenfactor As Integer = 1 '- teken bij aftrekkend, 1 bij positief
        Dim iSoortTelling As BRANODEX.Accountancy.SoortTelling = BRANODEX.Accountancy.SoortTelling.NVT

        Dim sOmschrijving As String = ""
        '- Haal negatieve subcodes uit mapping-tabel
        HaalSubcodeGegevensVanElement(sElement, sSubcodesAftrek, iOmrekenfactor, iSoortTelling, sOmschrijving)

        'Tooltip vullen vanuit omschrijving
        ZetToolTipEnOmschrijvingTordeLixElement(sSubcodes, sSubcodesAftrek, iOmrekenfactor, iSoortTelling, sOmschrijving)

        'Array maken van subcodes
        Dim aTeTellenSubcodes() As String = Split(sSubcodes, ";")
        Dim aTeAftrekkenSubcodes() As String = Nothing
        If sSubcodesAftrek <> "" Then
            aTeAftrekkenSubcodes = Split(sSubcodesAftrek, ";")
        End If

        ' A mapped SoortTelling sums the subcodes one at a time in the loop below. Without one, a
        ' single GetSaldo call over all subcodes is used.
        If iSoortTelling <> BRANODEX.Accountancy.SoortTelling.NVT Then
            'idem maar dan met GetSaldoGroup
            If Not PMacc.dtDetails Is Nothing Then
                ' This clears any details table held by the shared PMacc from an earlier call
                ' before the per-subcode loop starts.
                PMacc.dtDetails.Dispose()
                PMacc.dtDetails = Nothing
            End If

            dValue = 0
            Dim iTelSubCodesMetData As Integer = 0
            'Loop door subcodes heen
            For Each str As String In aTeTellenSubcodes
                Select Case str
                    Case "20410", "20420", "20510", "20910", "20920", "20930",
                            "20940", "20950", "20960", "300370", "20370", "300700"

                        'hier is dValue>=0!! (=negatieve subcode)
                        Try
                            ' Each subcode is queried on its own, with the deduction subcodes
                            ' passed on every call.
                            dValue += PMacc.GetSaldo(iAdmID, iJaar, iPeriode, {str}, aTeAftrekkenSubcodes,
                                                                    BRANODEX.Accountancy.RBE.Real, bTordeLixGrondslagFiscaal, 0, iSoortTelling, True)
                            ' Only these subcodes are summed with the mapped SoortTelling; all
                            ' others use SoortTelling.NVT. A listed subcode counts as having data
                            ' when the running total is non-zero, not when its own amount is, so
                            ' once the total is non-zero every later listed subcode also counts.
                            If dValue <> 0 Then
                                iTelSubCodesMetData += 1
                            End If
                        Catch ex As Accountancy.NoDataException
                        Catch ex As Exception
                            Return ""
                        End Try

                    Case Else
                        Try
                            dValue += PMacc.GetSaldo(iAdmID, iJaar, iPeriode, {str}, aTeAftrekkenSubcodes,
                                                                    BRANODEX.Accountancy.RBE.Real, bTordeLixGrondslagFiscaal, 0, BRANODEX.Accountancy.SoortTelling.NVT, True)
                            iTelSubCodesMetData += 1
                        Catch ex As Accountancy.NoDataException
                        Catch ex As Exception
                            Return ""
                        End Try

                End Select
            Next
            ' When no subcode had data the box shows empty instead of "0". Otherwise the total is
            ' multiplied by the factor and rounded to whole units, so 1234.6 with factor -1 gives
            ' "-1235".
            If iTelSubCodesMetData = 0 Then
                sValue = ""
            Else
                sValue = Format(dValue * iOmrekenfactor, "0")

            End If
        Else
            Try
                ' Here a NoDataException or any other error gives an empty string, while a total
                ' of zero still shows "0".
                dValue = PMacc.GetSaldo(iAdmID, iJaar, iPeriode, aTeTellenSubcodes, aTeAftrekkenSubcodes, BRANODEX.Accountancy.RBE.Real,
                                        bTordeLixGrondslagFiscaal, 0, BRANODEX.Accountancy.SoortTelling.NVT, False)
                sValue = Format(dValue * iOmrekenfactor, "0")
            Catch ex As Accountancy.NoDataException
                sValue = ""
            Catch ex As Exception
                sValue = ""
            End Try
        End If

        Return sValue
    End Function


    ''' <summary>
    ''' Unlike HaalSaldoUitTordeLixElement this takes a raw ";"-separated list with no deductions
    ''' and no factor. It always uses the current year and period, because both optional flags stay
    ''' False.
    ''' </summary>
    Private Function HaalSaldoUitTordeLixSubcodes(ByVal sSubcodes As String) As String

        If sSubcodes = "" Then
            Return ""
        End If

        'haal bedragen en geef terug op format "0"
        Dim iAdmID As Integer
        Dim iJaar As Integer
        Dim iPeriode As Integer
        If Not HaalTordeLixArgs(iAdmID, iJaar, iPeriode) Then
            Return ""
        End If

        'Accountancyclass initialiseren
        If PMacc Is Nothing Then PMacc = New Accountancy(PMdb)

        Dim sValue As String = ""
        Dim aSubcodes() As String = Split(sSubcodes, ";")
        Try
            sValue = Format(PMacc.GetSaldo(iAdmID, iJaar, iPeriode, aSubcodes, bTordeLixGrondslagFiscaal), "0")
        Catch ex As Accountancy.NoDataException
            sValue = ""
        Catch ex As Exception
            sValue = ""
        End Try
        Return sValue
    End Function

    Private Function HaalTordeLixArgs(ByRef iRelatieID As Integer, ByRef iJaar As Integer,
                                         ByRef iPeriode As Integer,
                        Optional bExplicietVorigePeriodeIndienVorigePeriode As Boolean = False,
                        Optional bExplicietVorigePeriodeIndienHuidigePeriode As Boolean = False) As Boolean

        ' The values start as the current relation, year and period, and are replaced by the
        ' previous year and period only under the condition below.
        iRelatieID = pub_iRelatieID
        iJaar = iTordeLixJaar
        iPeriode = iTordeLixPeriode

        'Gebruikt bij jaarwisseling, hierbij wordt vorige periode opgenomen als deze niet is opgenomen
        '- maar er constant gewerkt wordt in de rapportage is bVorigePeriode=False 
        If (bExplicietVorigePeriodeIndienVorigePeriode And bVorigePeriode) Or bExplicietVorigePeriodeIndienHuidigePeriode Then
            iJaar = iTordeLixJaarVorig
            iPeriode = iTordeLixPeriodeVorig
        End If

        ' Any zero value makes callers return an empty amount instead of querying the accounts.
        If iRelatieID = 0 Or iJaar = 0 Or iPeriode = 0 Then
            Return False
        Else
            Return True
        End If
    End Function

    'Hulpfunctie die de subcodes van een TordeLix-element ophaalt
    Private Function HaalSubcodesVanElement(ByVal sElement As String) As String
        ' When several mapping rows share the ID, only the first one found is used.
        Dim dtVoeg() As DataRow = PMfuncties.PMdtElementen.Select("ID='" & sElement & "'")
        If dtVoeg.Count = 0 Then
            Return ""
        End If

        Return dtVoeg.First()("Subcodes").ToString
    End Function

    'Hulpfunctie die op basis van een TordeLix-element de af te trekken subcodes, omrekenfactor, het soort telling, de omschrijving uittrekt
    ' Mbv soorttelling tellingen over verschillende administraties en berekeningen uitvoeren
    '- werd gebruikt voor: Absolute bedragen in balans aandelen
    'Hulpfunctie vult hierbij variabelen ByRef
    Private Sub HaalSubcodeGegevensVanElement(ByVal sElement As String,
                                                   ByRef sSubcodesAf As String,
                                                   ByRef iOmrekenfactor As Integer,
                                                   ByRef iSoortTelling As BRANODEX.Accountancy.SoortTelling,
                                                   ByRef sOmschrijving As String)
        'tbv het importeren van bedragen op basis van de huidige administratie in balans en winst & verliesrekening

        Dim dtVoeg() As DataRow = PMfuncties.PMdtElementen.Select("ID='" & sElement & "'")
        ' With no mapping row every ByRef argument keeps the value the caller passed in, so the
        ' caller's defaults apply.
        If dtVoeg.Count = 0 Then
            Exit Sub
        End If

        Dim drVoeg As DataRow
        drVoeg = dtVoeg.First

        ' Subcodes listed here are passed to GetSaldo as the amounts to subtract.
        sSubcodesAf = drVoeg("SubcodesNegeren").ToString

        sOmschrijving = drVoeg("Omschrijving").ToString

        Try
            ' An empty or non-numeric factor leaves the caller's value, which is 1 in
            ' HaalSaldoUitTordeLixElement.
            iOmrekenfactor = CInt(drVoeg("Omrekenfactor").ToString)
        Catch ex As Exception
        End Try

        Try
            Dim sSoortTelling As String = drVoeg("SoortTelling").ToString
            If sSoortTelling <> "" Then
                ' Text that matches none of the four names leaves iSoortTelling unchanged, which
                ' sends the caller down the single-call path.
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
#End Region

#Region "Save, SaveAs, Load"
    Private Function CheckOpslaan() As Boolean
        ' True means the caller may go on. It stays True when there is no active report, or after
        ' No or Yes.
        CheckOpslaan = True

        If iActieveRapportage = 0 Then
            Exit Function
        End If

        Dim sBericht As String
        sBericht = "Wilt u de huidige rapportage opslaan?" & _
            System.Environment.NewLine & System.Environment.NewLine & _
            "Indien u voor 'Nee' kiest gaan alle gewijzigde gegevens, nadat u de laatste keer heeft opgeslagen, verloren."

        Dim moResult As MessageBoxResult = _
            PMmisc.Question(sBericht, MessageBoxButton.YesNoCancel, Me)

        If moResult = MessageBoxResult.No Then Exit Function
        ' Yes saves before returning True, so the caller continues only after the data is stored.
        If moResult = MessageBoxResult.Yes Then
            OpslaanInDatabase()
            Exit Function
        End If

        'Cancel dus
        If moResult = MessageBoxResult.Cancel Then
            ' Cancel is the only answer that returns False, telling the caller to stop.
            CheckOpslaan = False
            Exit Function
        End If

    End Function


    Private Sub OpslaanInDatabase()
        If iActieveRapportage = 0 Then
            Exit Sub
        End If

        'Dataset renoveren
        OpslaanDataVanFormulierInDataTables()
        OpslaanDataXML(iActieveRapportage)
    End Sub

    Private Function InlezenDataXML(ByVal iRapportID As Integer) As Boolean

        InlezenDataXML = True

        ' An empty default means a report with no stored data reads as "", which makes the
        ' function return False.
        Dim sXML As String = PMdb.GetValue("Data", "tblXbrlRapportage", "RapportID=" & iRapportID, "")

        'Reset van dataset maar niet van de andere zaken
        Mouse.OverrideCursor = Cursors.Wait
        ' The data set is emptied before reading so rows from another report do not stay behind.
        ' With no XML it remains empty.
        OpschonenDataSet()

        If sXML <> "" Then
            Dim sr As New IO.StringReader(sXML)
            ' IgnoreSchema loads only data that fits the tables and columns the data set already
            ' has, and ignores any inline schema.
            PMdsXbrl.ReadXml(sr, XmlReadMode.IgnoreSchema)
        Else
            InlezenDataXML = False
        End If

        ' The pending UI work is processed before the wait cursor is removed.
        PMmisc.DoEvents()
        Mouse.OverrideCursor = Nothing


    End Function

    Private Sub OpslaanDataXML(ByVal iRapportID As Integer)
        Mouse.OverrideCursor = Cursors.Wait

        'Opslaan in database
        Dim dsClean As DataSet = PMdsXbrl.Copy()

        'Opschonen dataset - voor PMdtBedrijfsinformatie de lijstkolom weghalen
        Try
            For Each dtHulp As DataTable In dsClean.Tables
                If dtHulp.Columns.Contains("______") Then
                    dtHulp.Columns.Remove("______")
                End If
            Next
        Catch ex As Exception
        End Try

        Dim iSW As New StringWriter
        ' Only data is written, without a schema. This matches the IgnoreSchema read in
        ' InlezenDataXML.
        dsClean.WriteXml(iSW, XmlWriteMode.IgnoreSchema)
        Dim sXML As String = iSW.ToString
        If Not (dsClean Is Nothing) Then dsClean.Dispose()


        Dim htRecord As New Hashtable
        Dim htCriteria As New Hashtable
        ' The row for this report ID receives the XML together with the previous-period and
        ' checked flags.
        htCriteria.Add("RapportID", iRapportID)
        htRecord.Add("Data", sXML)

        'Bijwerken van een aantal velden in tabel
        htRecord.Add("VorigePeriodeOpnemen", bVorigePeriodeOpnemen)
        htRecord.Add("Gecontroleerd", bGecontroleerd)

        PMdb.UpdateRecords("tblXbrlRapportage", htRecord, htCriteria)

        Mouse.OverrideCursor = Nothing
    End Sub
#End Region
End Class
End Namespace
