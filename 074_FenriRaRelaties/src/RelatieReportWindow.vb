' Builds the SQL text behind a relation report window by joining string fragments, then hands it
' to the shared PMdb helper or stores it for the report. VulRelatieLijstjes fills the from/to
' relation pickers for the chosen relation type. GenereerAdressenQueryZonderCPs composes
' pub_SQLreportQuery with address columns. CleanQueriesAndReport resets the report controls and
' blanks every shared pub_strSQLwhere and pub_sCriteria value. Both query builders overwrite
' pub_strSQLwhereRelatietype and append the other pub_strSQLwhere fragments straight after it, so
' a non-empty fragment must continue that WHERE condition, and clearing must happen before filters
' are set again.
Imports System.Data.SqlClient
Imports PM_PuzzleReports
Imports PM_PuzzleTools
Imports PM_PuzzleStyling
Imports BRANODEX.Domain.Klanten
Imports PM.Util.GlobalFlame_CheckVerificatie_Klant

Partial Public Class RelatieReportWindow
    Inherits System.Windows.Window

    ''' <summary>
    ''' Runs only when the range option is on, and refreshes both pickers from the same query. On
    ''' any failure the error is shown and the pickers keep whatever they were bound to before.
    ''' </summary>
    Private Sub VulRelatieLijstjes()
        If optKlantReeks.IsChecked Then
            Try
                Dim sSQL As String = ""
                Dim strSQLwhat As String = ""
                Dim strSQLfrom As String = ""
                Dim strSQLorderBy As String = ""

                ' The picker value is aliased ZoekWaarde in both SELECT variants, so the
                ' SelectedValuePath lines below work whether Zoekcode or KlantNr is the value.
                strSQLwhat = " SELECT DISTINCT tblNAW.RelatieID, Zoekcode AS ZoekWaarde, BedrijfsNaam"
                strSQLorderBy = " ORDER BY Zoekcode"
                If chkKlanten.IsChecked Then
                    If chkKlantNr.IsChecked Then
                        ' When picking by client number the rows are distinct on KlantNr and
                        ' BedrijfsNaam only, and the order follows KlantNr instead of Zoekcode.
                        strSQLwhat = " SELECT DISTINCT KlantNr AS ZoekWaarde, BedrijfsNaam"
                        strSQLorderBy = " ORDER BY KlantNr"
                    End If
                    strSQLfrom = " FROM tblNAW INNER JOIN Klanten ON tblNAW.RelatieID = Klanten.RelatieID"
                    ' Each relation type joins its own role table and keeps only rows whose
                    ' Vervallen flag is zero. The clause is written to the shared field, so the
                    ' report query built later starts from the same type filter until it is
                    ' overwritten.
                    pub_strSQLwhereRelatietype = " WHERE (Klanten.Vervallen=0)"
                ElseIf chkAdviseurs.IsChecked Then
                    strSQLfrom = " FROM tblNAW INNER JOIN Adviseurs ON tblNAW.RelatieID = Adviseurs.RelatieID"
                    pub_strSQLwhereRelatietype = " WHERE (Adviseurs.Vervallen = 0)"
                ElseIf chkLeveranciers.IsChecked Then
                    strSQLfrom = " FROM tblNAW INNER JOIN Leveranciers ON tblNAW.RelatieID = Leveranciers.RelatieID"
                    pub_strSQLwhereRelatietype = " WHERE (Leveranciers.Vervallen = 0)"
                ElseIf ChamberOfCommerceOption.IsChecked Then
                    strSQLfrom = " FROM tblNAW INNER JOIN tblKvK ON tblNAW.RelatieID = tblKvK.RelatieID"
                    pub_strSQLwhereRelatietype = " WHERE (tblKvK.Vervallen = 0)"
                ElseIf EmployeeInsuranceOption.IsChecked Then
                    strSQLfrom = " FROM tblNAW INNER JOIN tblBedrijfsVerenigingen ON tblNAW.RelatieID = tblBedrijfsVerenigingen.RelatieID"
                    pub_strSQLwhereRelatietype = " WHERE (tblBedrijfsVerenigingen.Vervallen = 0)"
                ElseIf chkInspecties.IsChecked Then
                    strSQLfrom = " FROM tblNAW INNER JOIN tblInspectie ON tblNAW.RelatieID = tblInspectie.RelatieID"
                    pub_strSQLwhereRelatietype = " WHERE (tblInspectie.Vervallen = 0)"
                ElseIf chkProspects.IsChecked Then
                    ' Prospects need no role table; the IsProspect flag on tblNAW alone selects
                    ' them.
                    strSQLfrom = " FROM dbo.tblNAW"
                    pub_strSQLwhereRelatietype = " WHERE (tblNAW.IsProspect<>0)"
                ElseIf chkOverige.IsChecked Then
                    ' Left joins to all six role tables let the WHERE below keep relations that
                    ' appear in none of them, because an unmatched left join gives a null
                    ' RelatieID.
                    strSQLfrom = " FROM dbo.tblNAW" &
                                " left outer join Klanten on Klanten.RelatieID = tblNAW.RelatieID" &
                                " left outer join Leveranciers on Leveranciers.RelatieID = tblNAW.RelatieID" &
                                " left outer join Adviseurs on Adviseurs.RelatieID = tblNAW.RelatieID" &
                                " left outer join tblKvK on tblKvK.RelatieID = tblNAW.RelatieID" &
                                " left outer join tblInspectie  on tblInspectie.RelatieID = tblNAW.RelatieID" &
                                " left outer join tblBedrijfsverenigingen  on tblBedrijfsverenigingen.RelatieID = tblNAW.RelatieID"
                    ' A relation counts here only when OverigeVervallen is zero and every joined
                    ' role RelatieID is null, so a relation that is also a client or supplier is
                    ' excluded.
                    pub_strSQLwhereRelatietype = " WHERE (tblNAW.OverigeVervallen=0 AND " &
                            "Klanten.RelatieID Is Null AND Leveranciers.RelatieID Is Null AND Adviseurs.RelatieID Is Null AND " &
                            "tblKvK.RelatieID Is Null AND tblInspectie.RelatieID Is Null AND tblBedrijfsverenigingen.RelatieID Is Null)"
                End If
                ' Unlike the report query, the KvK and RelatieReeks fragments are not appended
                ' here, so the picker lists are not narrowed by them.
                sSQL = strSQLwhat & strSQLfrom & pub_strSQLwhereRelatietype & pub_strSQLwhereRechtsvorm & pub_strSQLwhereEntiteit & pub_strSQLwhereBranche & pub_strSQLwhereAccountant & pub_strSQLwhereClientBegeleider & pub_strSQLwhereDeclarant & pub_strSQLwhereFiscaalAdviseur & pub_strSQLwhereGroep & strSQLorderBy

                Dim dtTemp As New DataTable()
                Dim dtTemp2 As New DataTable()
                ' The same query is run twice so each picker gets its own DataTable instead of two
                ' controls sharing one data source.
                PMdb.GetData(sSQL, dtTemp)
                PMdb.GetData(sSQL, dtTemp2)

                cmbKlantVan.DataContext = dtTemp
                ' DataColumn.ToString gives the column name here, so SelectedValue becomes the
                ' Zoekcode or KlantNr of the chosen row.
                cmbKlantVan.SelectedValuePath = dtTemp.Columns("ZoekWaarde").ToString
                ' Setting the index to -1 leaves the picker with no selection after a refill, so
                ' an old choice never survives a type change.
                cmbKlantVan.SelectedIndex = -1

                cmbKlantTot.DataContext = dtTemp2
                cmbKlantTot.SelectedValuePath = dtTemp2.Columns("ZoekWaarde").ToString
                cmbKlantTot.SelectedIndex = -1
            Catch ex As Exception
                ' The message joins the .NET exception text with PMdb.GetErrorMessages so
                ' database-side errors are shown with it.
                PMmisc.msgBoxError("Er is een fout opgetreden bij het vullen van de relatielijstjes!" & Environment.NewLine & Environment.NewLine & ".NET foutmelding: " & ex.Message & Environment.NewLine & PMdb.GetErrorMessages(), ex.Message, Nothing)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Puts the window back to a state with no report: count, viewer, both output buttons and all
    ''' query and criteria strings are reset.
    ''' </summary>
    Private Sub CleanQueriesAndReport()
        txtAantal.Text = ""
        pub_sCriteriaAlgemeen = ""
        wfReportViewer.Clear()
        ' The window and Excel buttons stay disabled until a new report is produced.
        cmdRapportNaarWindow.IsEnabled = False
        cmdRapportNaarExcel.IsEnabled = False

        ' Blanking the stored report query means nothing stale can be run if a report is requested
        ' before a query is built again.
        pub_SQLreportQuery = ""

        pub_strSQLwhereRelatietype = ""
        pub_strSQLwhereRechtsvorm = ""
        pub_sCriteriaRechtsvorm = ""
        pub_strSQLwhereEntiteit = ""
        pub_sCriteriaEntiteit = ""
        pub_strSQLwhereBranche = ""
        pub_sCriteriaBranche = ""

        pub_strSQLwhereAccountant = ""
        pub_sCriteriaAccountant = ""
        pub_strSQLwhereClientBegeleider = ""
        pub_sCriteriaClientBegeleider = ""
        pub_strSQLwhereDeclarant = ""
        pub_sCriteriaDeclarant = ""
        pub_strSQLwhereFiscaalAdviseur = ""
        pub_sCriteriaFiscaalAdviseur = ""
        pub_strSQLwhereKvK = ""
        pub_sCriteriaKvK = ""
        pub_strSQLwhereGroep = ""
        pub_sCriteriaGroep = ""
        pub_strSQLwhereRelatieReeks = ""
        pub_sCriteriaRelatieReeks = ""
    End Sub


    ''' <summary>
    ''' Composes pub_SQLreportQuery with one address per relation taken from address type
    ''' iAdresType. The integer is concatenated into the text, so 2 yields WHERE AdresTypeID=2 in
    ''' the derived table.
    ''' </summary>
    Private Sub GenereerAdressenQueryZonderCPs(iAdresType As Integer)
        Dim strSQLselect As String = ""
        Dim strSQLfrom As String = ""
        Dim strSQLjoin As String = ""
        Dim strSQLorderBy As String = ""
        ' The derived table lists each relation's address of the given type. The LEFT OUTER JOIN
        ' keeps relations without one, with null var columns, and a relation with several such
        ' addresses appears once per address. ISNULL(NULLIF(x,''),'') turns null or empty parts
        ' into ''. Example: Dorpsstraat, 12 and A give Dorpsstraat 12A, and a null house number
        ' adds nothing, because ' ' plus null is null.
        strSQLjoin = " LEFT OUTER JOIN (" &
        "SELECT tblRelatieAdressen.RelatieID, " &
        "ISNULL(NULLIF(tblAdressen.Straat,''),'') + ISNULL(NULLIF(' ' + tblAdressen.Huisnummer,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummertoevoeging,''),'') AS varAdres, " &
        "tblAdressen.Postcode AS varPostcode, " &
        "tblAdressen.Plaats AS varPlaats, " &
        "tblIsoLanden.Naam AS varLand " &
        "FROM (tblNAW " &
        "INNER JOIN (tblRelatieAdressen " &
        "INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) " &
        "ON tblNAW.RelatieID = tblRelatieAdressen.RelatieID) " &
        "INNER JOIN tblIsoLanden ON tblAdressen.LandID = tblIsoLanden.ID " &
        "WHERE AdresTypeID=" & iAdresType &
    ") AS VestAdresRelaties" &
        " ON VestAdresRelaties.RelatieID = tblNAW.RelatieID"
        ' This default clause is used when neither active nor inactive is checked. It keeps both
        ' states and still gives the appended filter fragments a WHERE to continue.
        pub_strSQLwhereRelatietype = " WHERE (tblNAW.RelatieID<>0)"
        If chkKlanten.IsChecked Then
            Dim sKlantNr As String = ""
            If chkInclKlantNr.IsChecked Then
                ' ' - ' + KlantNr is null when KlantNr is null, so ISNULL leaves the bare company
                ' name. Otherwise the result looks like Bakker BV - 1001.
                sKlantNr = "tblNAW.BedrijfsNaam + ISNULL(' - ' + Klanten.KlantNr, '') AS Bedrijfsnaam"
            Else
                sKlantNr = "tblNAW.BedrijfsNaam AS Bedrijfsnaam"
            End If
            ' Nulls in number, group, phone and address are shown as '-', so the report never
            ' prints an empty cell for them.
            strSQLselect = " SELECT tblNAW.RelatieID, tblNAW.Zoekcode, " & sKlantNr & ", Case When Klanten.KlantNr Is Null Then '-' ELSE Klanten.KlantNr END AS KlantNr, " &
                "CASE WHEN tblGroepen.Groepsnaam Is Null THEN '-' ELSE tblGroepen.Groepsnaam END AS GroepsNaam, " &
                "CASE WHEN tblNAW.TelNr Is Null THEN '-' ELSE tblNAW.TelNr END AS TelNr, " &
                "CASE WHEN varAdres Is Null OR varAdres='' THEN '-' ELSE varAdres END AS varAdres, varPostcode, varPlaats, varLand"
            ' Klanten.Groepsnaam holds a tblGroepen ID. The LEFT JOIN keeps clients without a
            ' group, whose GroepsNaam then becomes '-'.
            strSQLfrom = " FROM (tblNAW INNER JOIN Klanten ON tblNAW.RelatieID = Klanten.RelatieID) " &
                "LEFT JOIN tblGroepen ON Klanten.Groepsnaam = tblGroepen.ID"
            ' Active means Vervallen equals zero and inactive means non-zero. With neither
            ' checked, the RelatieID<>0 default stays and both are listed.
            If chkActief.IsChecked Then
                pub_strSQLwhereRelatietype = " WHERE (Klanten.Vervallen=0)"
            ElseIf chkInactief.IsChecked Then
                pub_strSQLwhereRelatietype = " WHERE (Klanten.Vervallen<>0)"
            End If
            ' For these two tags the select and the join are both replaced, so VestAdresRelaties
            ' is not joined. The address columns keep their names varAdres, varPostcode, varPlaats
            ' and varLand, and FactuurAanDerde is added.
            If pub_sTag = "E5" OrElse pub_sTag = "A3" Then
                strSQLselect = " SELECT tblNAW.RelatieID, tblNAW.Zoekcode, " & sKlantNr & ", CASE WHEN Klanten.KlantNr Is Null THEN '-' ELSE Klanten.KlantNr END AS KlantNr, " &
                    "CASE WHEN tblGroepen.Groepsnaam Is Null THEN '-' ELSE tblGroepen.Groepsnaam END AS GroepsNaam, " &
                    "CASE WHEN tblNAW.TelNr Is Null THEN '-' ELSE tblNAW.TelNr END AS TelNr, " &
                    "Klanten.FactuurAanDerde, " &
                    "(CASE WHEN Klanten.FactuurAanDerde Is Null THEN (CASE WHEN FactAdres Is Null OR FactAdres='' THEN '-' ELSE FactAdres END) ELSE (CASE WHEN FactAdresDerde Is Null OR FactAdresDerde='' THEN '-' ELSE FactAdresDerde END) END) AS varAdres, " &
                    "(CASE WHEN Klanten.FactuurAanDerde Is Null THEN FactPostcode ELSE FactPostcodeDerde END) AS varPostcode, " &
                    "(CASE WHEN Klanten.FactuurAanDerde Is Null THEN FactPlaats ELSE FactPlaatsDerde END) AS varPlaats, " &
                    "(CASE WHEN Klanten.FactuurAanDerde Is Null THEN FactLand ELSE FactLandDerde END) AS varLand"
                strSQLfrom = " FROM (tblNAW INNER JOIN Klanten ON tblNAW.RelatieID = Klanten.RelatieID) " &
                    "LEFT JOIN tblGroepen ON Klanten.Groepsnaam = tblGroepen.ID"
                ' Two copies of the same address subquery are joined. The first is matched on the
                ' client's RelatieID, the second on Klanten.FactuurAanDerde, and their columns
                ' carry the Fact and FactDerde suffixes so the CASE above can tell them apart.
                strSQLjoin = " LEFT OUTER JOIN (" &
                "SELECT tblRelatieAdressen.RelatieID, " &
                "ISNULL(NULLIF(tblAdressen.Straat,''),'') + ISNULL(NULLIF(' ' + tblAdressen.Huisnummer,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummertoevoeging,''),'') AS FactAdres, " &
                "tblAdressen.Postcode AS FactPostcode, " &
                "tblAdressen.Plaats AS FactPlaats, " &
                "tblIsoLanden.Naam AS FactLand " &
                "FROM (tblNAW " &
                "INNER JOIN (tblRelatieAdressen " &
                "INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) " &
                "ON tblNAW.RelatieID = tblRelatieAdressen.RelatieID) " &
                "INNER JOIN tblIsoLanden ON tblAdressen.LandID = tblIsoLanden.ID " &
                "WHERE AdresTypeID=" & iAdresType &
            ") AS FactAdresRelaties" &
                " ON FactAdresRelaties.RelatieID = tblNAW.RelatieID" &
            " LEFT OUTER JOIN (" &
                "SELECT tblRelatieAdressen.RelatieID, " &
                "ISNULL(NULLIF(tblAdressen.Straat,''),'') + ISNULL(NULLIF(' ' + tblAdressen.Huisnummer,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummertoevoeging,''),'') AS FactAdresDerde, " &
                "tblAdressen.Postcode AS FactPostcodeDerde, " &
                "tblAdressen.Plaats AS FactPlaatsDerde, " &
                "tblIsoLanden.Naam AS FactLandDerde " &
                "FROM (tblNAW " &
                "INNER JOIN (tblRelatieAdressen " &
                "INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) " &
                "ON tblNAW.RelatieID = tblRelatieAdressen.RelatieID) " &
                "INNER JOIN tblIsoLanden ON tblAdressen.LandID = tblIsoLanden.ID " &
                "WHERE AdresTypeID=" & iAdresType &
            ") AS FactAdresRelatiesDerde" &
                " ON FactAdresRelatiesDerde.RelatieID = Klanten.FactuurAanDerde"
            End If
        ElseIf chkAdviseurs.IsChecked Then
            ' Relation types other than clients have no client number or group. The literal 'nvt'
            ' fills those columns so every branch returns the same column set to the report.
            strSQLselect = " SELECT tblNAW.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, " &
                "'nvt' AS KlantNr, " &
                "'nvt' AS GroepsNaam, " &
                "CASE WHEN tblNAW.TelNr Is Null THEN '-' ELSE tblNAW.TelNr END AS TelNr, " &
                 "CASE WHEN varAdres Is Null OR varAdres='' THEN '-' ELSE varAdres END AS varAdres, varPostcode, varPlaats, varLand"
            ' The inner join to the role table limits rows to relations that have that role; the
            ' Vervallen flag of that table decides active versus inactive.
            strSQLfrom = " FROM tblNAW INNER JOIN Adviseurs ON tblNAW.RelatieID = Adviseurs.RelatieID"
            If chkActief.IsChecked Then
                pub_strSQLwhereRelatietype = " WHERE (Adviseurs.Vervallen = 0)"
            ElseIf chkInactief.IsChecked Then
                pub_strSQLwhereRelatietype = " WHERE (Adviseurs.Vervallen <> 0)"
            End If
        ElseIf chkLeveranciers.IsChecked Then
            strSQLselect = " SELECT tblNAW.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, " &
                "'nvt' AS KlantNr, " &
                "'nvt' AS GroepsNaam, " &
                "CASE WHEN tblNAW.TelNr Is Null THEN '-' ELSE tblNAW.TelNr END AS TelNr, " &
                 "CASE WHEN varAdres Is Null OR varAdres='' THEN '-' ELSE varAdres END AS varAdres, varPostcode, varPlaats, varLand"
            strSQLfrom = " FROM tblNAW INNER JOIN Leveranciers ON tblNAW.RelatieID = Leveranciers.RelatieID"
            If chkActief.IsChecked Then
                pub_strSQLwhereRelatietype = " WHERE (Leveranciers.Vervallen = 0)"
            ElseIf chkInactief.IsChecked Then
                pub_strSQLwhereRelatietype = " WHERE (Leveranciers.Vervallen <> 0)"
            End If
        ElseIf ChamberOfCommerceOption.IsChecked Then
            strSQLselect = " SELECT tblNAW.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, " &
                "'nvt' AS KlantNr, " &
                "'nvt' AS GroepsNaam, " &
                "CASE WHEN tblNAW.TelNr Is Null THEN '-' ELSE tblNAW.TelNr END AS TelNr, " &
                 "CASE WHEN varAdres Is Null OR varAdres='' THEN '-' ELSE varAdres END AS varAdres, varPostcode, varPlaats, varLand"
            strSQLfrom = " FROM tblNAW INNER JOIN tblKvK ON tblNAW.RelatieID = tblKvK.RelatieID"
            If chkActief.IsChecked Then
                pub_strSQLwhereRelatietype = " WHERE (tblKvK.Vervallen = 0)"
            ElseIf chkInactief.IsChecked Then
                pub_strSQLwhereRelatietype = " WHERE (tblKvK.Vervallen <> 0)"
            End If
        ElseIf EmployeeInsuranceOption.IsChecked Then
            strSQLselect = " SELECT tblNAW.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, " &
                "'nvt' AS KlantNr, " &
                "'nvt' AS GroepsNaam, " &
                "CASE WHEN tblNAW.TelNr Is Null THEN '-' ELSE tblNAW.TelNr END AS TelNr, " &
                 "CASE WHEN varAdres Is Null OR varAdres='' THEN '-' ELSE varAdres END AS varAdres, varPostcode, varPlaats, varLand"
            strSQLfrom = " FROM tblNAW INNER JOIN tblBedrijfsverenigingen ON tblNAW.RelatieID = tblBedrijfsverenigingen.RelatieID"
            If chkActief.IsChecked Then
                pub_strSQLwhereRelatietype = " WHERE (tblBedrijfsverenigingen.Vervallen = 0)"
            ElseIf chkInactief.IsChecked Then
                pub_strSQLwhereRelatietype = " WHERE (tblBedrijfsverenigingen.Vervallen <> 0)"
            End If
        ElseIf chkInspecties.IsChecked Then
            strSQLselect = " SELECT tblNAW.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, " &
                "'nvt' AS KlantNr, " &
                "'nvt' AS GroepsNaam, " &
                "CASE WHEN tblNAW.TelNr Is Null THEN '-' ELSE tblNAW.TelNr END AS TelNr, " &
                 "CASE WHEN varAdres Is Null OR varAdres='' THEN '-' ELSE varAdres END AS varAdres, varPostcode, varPlaats, varLand"
            strSQLfrom = " FROM tblNAW INNER JOIN tblInspectie ON tblNAW.RelatieID = tblInspectie.RelatieID"
            If chkActief.IsChecked Then
                pub_strSQLwhereRelatietype = " WHERE (tblInspectie.Vervallen = 0)"
            ElseIf chkInactief.IsChecked Then
                pub_strSQLwhereRelatietype = " WHERE (tblInspectie.Vervallen <> 0)"
            End If
        ElseIf chkProspects.IsChecked Then
            ' Prospects use the same column layout as the other non-client types.
            strSQLselect = " SELECT tblNAW.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, " &
                "'nvt' AS KlantNr, " &
                "'nvt' AS GroepsNaam, " &
                "CASE WHEN tblNAW.TelNr Is Null THEN '-' ELSE tblNAW.TelNr END AS TelNr, " &
                 "CASE WHEN varAdres Is Null OR varAdres='' THEN '-' ELSE varAdres END AS varAdres, varPostcode, varPlaats, varLand"
            strSQLfrom = " FROM tblNAW"
            ' Prospects ignore the active and inactive options; only the IsProspect flag filters
            ' them.
            pub_strSQLwhereRelatietype = " WHERE (tblNAW.IsProspect<>0)"
        ElseIf chkOverige.IsChecked Then
            strSQLselect = " SELECT tblNAW.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, " &
                "'nvt' AS KlantNr, " &
                "'nvt' AS GroepsNaam, " &
                "CASE WHEN tblNAW.TelNr Is Null THEN '-' ELSE tblNAW.TelNr END AS TelNr, " &
                 "CASE WHEN varAdres Is Null OR varAdres='' THEN '-' ELSE varAdres END AS varAdres, varPostcode, varPlaats, varLand"
            ' As in the picker query, the six left joins exist only so the WHERE can require that
            ' no role row matched.
            strSQLfrom = " FROM dbo.tblNAW" &
                " left outer join Klanten on Klanten.RelatieID = tblNAW.RelatieID" &
                " left outer join Leveranciers on Leveranciers.RelatieID = tblNAW.RelatieID" &
                " left outer join Adviseurs on Adviseurs.RelatieID = tblNAW.RelatieID" &
                " left outer join tblKvK on tblKvK.RelatieID = tblNAW.RelatieID" &
                " left outer join tblInspectie  on tblInspectie.RelatieID = tblNAW.RelatieID" &
                " left outer join tblBedrijfsverenigingen  on tblBedrijfsverenigingen.RelatieID = tblNAW.RelatieID"
            ' For these relations active and inactive are read from tblNAW.OverigeVervallen, since
            ' there is no role table holding a Vervallen flag.
            If chkActief.IsChecked Then
                pub_strSQLwhereRelatietype = " WHERE (tblNAW.OverigeVervallen=0) AND " &
                    "(Klanten.RelatieID Is Null AND Leveranciers.RelatieID Is Null AND Adviseurs.RelatieID Is Null AND " &
                    "tblKvK.RelatieID Is Null AND tblInspectie.RelatieID Is Null AND tblBedrijfsverenigingen.RelatieID Is Null)"
            ElseIf chkInactief.IsChecked Then
                pub_strSQLwhereRelatietype = " WHERE (tblNAW.OverigeVervallen<>0) AND " &
                    "(Klanten.RelatieID Is Null AND Leveranciers.RelatieID Is Null AND Adviseurs.RelatieID Is Null AND " &
                    "tblKvK.RelatieID Is Null AND tblInspectie.RelatieID Is Null AND tblBedrijfsverenigingen.RelatieID Is Null)"
            Else
                ' With neither state checked only the role exclusion applies, so active and
                ' inactive relations are both listed.
                pub_strSQLwhereRelatietype = " WHERE (Klanten.RelatieID Is Null AND Leveranciers.RelatieID Is Null AND Adviseurs.RelatieID Is Null AND " &
                    "tblKvK.RelatieID Is Null AND tblInspectie.RelatieID Is Null AND tblBedrijfsverenigingen.RelatieID Is Null)"
            End If
        End If
        ' Every branch sorts on Zoekcode, including the client branch.
        strSQLorderBy = " ORDER BY Zoekcode"
        ' The order is SELECT, FROM, address joins, then the type WHERE followed by each filter
        ' fragment, with ORDER BY last. The joins must precede WHERE for the SQL to parse, and the
        ' fragments can only extend the condition started by pub_strSQLwhereRelatietype.
        pub_SQLreportQuery = strSQLselect & strSQLfrom & strSQLjoin & pub_strSQLwhereRelatietype &
            pub_strSQLwhereRechtsvorm & pub_strSQLwhereEntiteit & pub_strSQLwhereBranche &
            pub_strSQLwhereAccountant & pub_strSQLwhereClientBegeleider &
            pub_strSQLwhereDeclarant & pub_strSQLwhereFiscaalAdviseur &
            pub_strSQLwhereKvK &
            pub_strSQLwhereGroep & pub_strSQLwhereRelatieReeks & strSQLorderBy
    End Sub

End Class
