' Builds the SQL text for the contact-person reports of this window and stores it in
' pub_SQLreportQuery. The address query varies with pub_sTag: E2 and E4 list each relation with
' its contact person and an address of the requested type. E6 swaps in the address of the relation
' named in Klanten.FactuurAanDerde when that is set, and E7 lists the contact persons themselves
' with their own address. The phone query lists one row per relation and contact with their phone
' and e-mail fields. Both methods call the shared FROM and WHERE builders first, append filters
' from the check boxes, and then concatenate the shared pub_strSQLwhere fragments in a fixed
' order.
Partial Public Class RelatieReportWindow
    Inherits System.Windows.Window


#Region " CP-REPORTS "

    Private Sub GenereerAdressenQueryMetCPs(ByVal iAdresType As Integer)

        Dim sSelect_Bedrijf As String = ""
        Dim sJOIN_vest_Adres As String = ""
        Dim sOrderBy As String = ""
        Dim sGroupBy As String = ""

        Dim sBedrijfNaam As String = ""

        ' IsChecked is a nullable Boolean, and an unset (Nothing) value counts as not checked
        ' here.
        If chkKlanten.IsChecked AndAlso chkInclKlantNr.IsChecked Then
            ' Klanten is not joined in this method, so it has to come from pub_strSQLFROMrelatie.
            ' A NULL KlantNr leaves only the company name.
            sBedrijfNaam = "tblNAW.BedrijfsNaam + ISNULL(' - ' + Klanten.KlantNr, '') AS Bedrijfsnaam"
        Else
            sBedrijfNaam = "tblNAW.BedrijfsNaam AS Bedrijfsnaam"
        End If

        ' E2 and E4 produce the same query. Any other tag leaves the select, address join, group
        ' and order parts empty.
        If pub_sTag = "E2" Or pub_sTag = "E4" Then
            ' CPtav is NULL when Achternaam is empty, because the outer CASE has no ELSE. Example:
            ' Aanhef "De heer", Voorletters "j.a.", Tussenvoegsels "Van", Achternaam "Berg" gives
            ' "T.a.v. de heer J.A. van Berg". A missing address shows as '-'.
            sSelect_Bedrijf = " SELECT tblNAW.RelatieID, tblNAW.Zoekcode, " & sBedrijfNaam & ",
                            (CASE WHEN [Achternaam] Is Not Null AND [Achternaam]<>'' THEN 'T.a.v. ' + (CASE WHEN tblAanhef.[Aanhef] Is Not Null AND tblAanhef.[Aanhef]<>'' THEN LOWER(tblAanhef.[Aanhef]) + ' ' ELSE '' END) + (CASE WHEN [Voorvoegsels] Is Not Null AND [Voorvoegsels]<>'' THEN [Voorvoegsels] + ' ' ELSE '' END) + (CASE WHEN [Voorletters] Is Not Null AND [Voorletters]<>'' THEN UPPER([Voorletters]) + ' ' ELSE '' END)  + (CASE WHEN [Tussenvoegsels] Is Not Null AND [Tussenvoegsels]<>'' THEN LOWER([Tussenvoegsels]) + ' ' ELSE '' END) + ([Achternaam]) + (CASE WHEN [Achtervoegsels] Is Not Null AND [Achtervoegsels]<>'' THEN ', ' + [Achtervoegsels] ELSE '' END) END) AS CPtav,
                            Case WHEN varAdres Is Null OR varAdres='' THEN '-' ELSE varAdres END AS varAdres, varPostcode, varPlaats, varLand"

            ' The derived table keeps only addresses whose AdresTypeID equals iAdresType. The
            ' address is Straat + ' ' + Huisnummer + Huisnummertoevoeging, with no space before
            ' the addition, so "Kerkstraat", "12", "a" gives "Kerkstraat 12a". A NULL Huisnummer
            ' makes ' ' + NULL NULL, so no stray space appears. The LEFT JOIN keeps relations
            ' without such an address. A relation with several addresses of this type yields one
            ' row per address.
            sJOIN_vest_Adres = " LEFT OUTER JOIN (SELECT tblRelatieAdressen.RelatieID, ISNULL(NULLIF(tblAdressen.Straat,''),'') + ISNULL(NULLIF(' ' + tblAdressen.Huisnummer,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummertoevoeging,''),'') AS varAdres, tblAdressen.Postcode AS varPostcode, tblAdressen.Plaats AS varPlaats, tblIsoLanden.Naam AS varLand FROM (tblNAW INNER JOIN (tblRelatieAdressen INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) ON tblNAW.RelatieID = tblRelatieAdressen.RelatieID) INNER JOIN tblIsoLanden ON tblAdressen.LandID = tblIsoLanden.ID WHERE AdresTypeID=" & iAdresType & ") AS VestAdresRelaties ON VestAdresRelaties.RelatieID = tblNAW.RelatieID"
            sOrderBy = " ORDER BY Zoekcode"

        ElseIf pub_sTag = "E6" Then
            ' When Klanten.FactuurAanDerde is NULL, each address column comes from the relation's
            ' own address. Otherwise it comes from the relation whose RelatieID equals
            ' FactuurAanDerde. Klanten must therefore be joined through pub_strSQLFROMrelatie.
            sSelect_Bedrijf = " SELECT tblNAW.RelatieID, tblNAW.Zoekcode, " & sBedrijfNaam & ", (CASE WHEN [Achternaam] Is Not Null AND [Achternaam]<>'' THEN 'T.a.v. ' + (CASE WHEN tblAanhef.[Aanhef] Is Not Null AND tblAanhef.[Aanhef]<>'' THEN LOWER(tblAanhef.[Aanhef]) + ' ' ELSE '' END) + (CASE WHEN [Voorvoegsels] Is Not Null AND [Voorvoegsels]<>'' THEN [Voorvoegsels] + ' ' ELSE '' END) + (CASE WHEN [Voorletters] Is Not Null AND [Voorletters]<>'' THEN UPPER([Voorletters]) + ' ' ELSE '' END)  + (CASE WHEN [Tussenvoegsels] Is Not Null AND [Tussenvoegsels]<>'' THEN LOWER([Tussenvoegsels]) + ' ' ELSE '' END) + ([Achternaam]) + (CASE WHEN [Achtervoegsels] Is Not Null AND [Achtervoegsels]<>'' THEN ', ' + [Achtervoegsels] ELSE '' END) END) AS CPtav, Klanten.FactuurAanDerde, (CASE WHEN Klanten.FactuurAanDerde Is Null THEN (CASE WHEN FactAdres Is Null OR FactAdres='' THEN '-' ELSE FactAdres END) ELSE (CASE WHEN FactAdresDerde Is Null OR FactAdresDerde='' THEN '-' ELSE FactAdresDerde END) END) AS varAdres, (CASE WHEN Klanten.FactuurAanDerde Is Null THEN FactPostcode ELSE FactPostcodeDerde END) AS varPostcode, (CASE WHEN Klanten.FactuurAanDerde Is Null THEN FactPlaats ELSE FactPlaatsDerde END) AS varPlaats, (CASE WHEN Klanten.FactuurAanDerde Is Null THEN FactLand ELSE FactLandDerde END) AS varLand"

            ' The same derived table is joined twice, once on the relation itself and once on
            ' FactuurAanDerde. Both copies use iAdresType, so the third party's address is of the
            ' same type.
            sJOIN_vest_Adres = " LEFT OUTER JOIN (SELECT tblRelatieAdressen.RelatieID, ISNULL(NULLIF(tblAdressen.Straat,''),'') + ISNULL(NULLIF(' ' + tblAdressen.Huisnummer,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummertoevoeging,''),'') AS FactAdres, tblAdressen.Postcode AS FactPostcode, tblAdressen.Plaats AS FactPlaats, tblIsoLanden.Naam AS FactLand FROM (tblNAW INNER JOIN (tblRelatieAdressen INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) ON tblNAW.RelatieID = tblRelatieAdressen.RelatieID) INNER JOIN tblIsoLanden ON tblAdressen.LandID = tblIsoLanden.ID WHERE AdresTypeID=" & iAdresType & ") AS FactAdresRelaties ON FactAdresRelaties.RelatieID = tblNAW.RelatieID LEFT OUTER JOIN (SELECT tblRelatieAdressen.RelatieID, ISNULL(NULLIF(tblAdressen.Straat,''),'') + ISNULL(NULLIF(' ' + tblAdressen.Huisnummer,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummertoevoeging,''),'') AS FactAdresDerde, tblAdressen.Postcode AS FactPostcodeDerde, tblAdressen.Plaats AS FactPlaatsDerde, tblIsoLanden.Naam AS FactLandDerde FROM (tblNAW INNER JOIN (tblRelatieAdressen INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) ON tblNAW.RelatieID = tblRelatieAdressen.RelatieID) INNER JOIN tblIsoLanden ON tblAdressen.LandID = tblIsoLanden.ID WHERE AdresTypeID=" & iAdresType & ") AS FactAdresRelatiesDerde ON FactAdresRelatiesDerde.RelatieID = Klanten.FactuurAanDerde"
            sOrderBy = " ORDER BY Zoekcode"

        ElseIf pub_sTag = "E7" Then
            ' Unlike E2/E4/E6, there is no "T.a.v." prefix and the Aanhef keeps its own casing.
            ' The query has no company columns.
            sSelect_Bedrijf = " SELECT (CASE WHEN tblAanhef.[Aanhef] Is Not Null AND tblAanhef.[Aanhef]<>'' THEN tblAanhef.[Aanhef] + ' ' ELSE '' END) + (CASE WHEN [Voorvoegsels] Is Not Null AND [Voorvoegsels]<>'' THEN [Voorvoegsels] + ' ' ELSE '' END) + (CASE WHEN [Voorletters] Is Not Null AND [Voorletters]<>'' THEN UPPER([Voorletters]) + ' ' ELSE '' END)  + (CASE WHEN [Tussenvoegsels] Is Not Null AND [Tussenvoegsels]<>'' THEN LOWER([Tussenvoegsels]) + ' ' ELSE '' END) + ([Achternaam]) + (CASE WHEN [Achtervoegsels] Is Not Null AND [Achtervoegsels]<>'' THEN ', ' + [Achtervoegsels] ELSE '' END) AS CPtav, CASE WHEN CPAdres Is Null OR CPAdres='' THEN '-' ELSE CPAdres END AS CPAdres, CPPostcode, CPPlaats, CPLand"

            ' The address comes from the person's own AdresID. The INNER JOIN on tblIsoLanden
            ' drops persons without an address from the derived table, and their CPAdres then
            ' shows as '-'.
            sJOIN_vest_Adres = " LEFT OUTER JOIN (SELECT tblPersonen.ID, ISNULL(NULLIF(tblAdressen.Straat,''),'') + ISNULL(NULLIF(' ' + tblAdressen.Huisnummer,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummertoevoeging,''),'') AS CPAdres, tblAdressen.Postcode AS CPPostcode, tblAdressen.Plaats AS CPPlaats, tblIsoLanden.Naam AS CPLand FROM (tblRelatieContactpersonen INNER JOIN (tblPersonen LEFT JOIN tblAdressen ON tblPersonen.AdresID = tblAdressen.ID) ON tblRelatieContactpersonen.PersoonID = tblPersonen.ID) INNER JOIN tblIsoLanden ON tblAdressen.LandID = tblIsoLanden.ID ) AS AdresCP ON AdresCP.ID = tblPersonen.ID"

            ' Grouping on the person ID and every selected column collapses a person who is a
            ' contact at several relations into one row per person and address.
            sGroupBy = " GROUP BY tblPersonen.ID, tblAanhef.[Aanhef], [Voorvoegsels], [Voorletters], [Tussenvoegsels], [Achternaam], [Achtervoegsels], CPAdres, CPPostcode, CPPlaats, CPLand"
            sOrderBy = " ORDER BY Achternaam"
        End If

        ' The RIGHT JOIN to tblNAW keeps every relation, even one without contact persons. The
        ' RIGHT JOIN from tblAanhef keeps contacts that have no Aanhef. The relation FROM text and
        ' the address join are appended after this, because the address join refers to tblNAW and
        ' Klanten.
        Dim sJOIN_DB_Tables_Statement As String = " FROM ((tblAanhef 
                                            RIGHT JOIN (tblRelatieContactpersonen LEFT JOIN tblPersonen ON tblRelatieContactpersonen.PersoonID = tblPersonen.ID) ON tblAanhef.ID = tblPersonen.AanhefID) 
                                            RIGHT JOIN tblNAW ON tblRelatieContactpersonen.RelatieID = tblNAW.RelatieID)"

        ' Both builders run before the filters below, which append to pub_strSQLwhereRelatietype.
        ' Each appended filter starts with AND, so it needs a condition already in that text.
        Vul_SQL_FROM_RelatieStatement()
        Vul_SQL_WHERE_relatietype_Statements()

        If pub_sTag = "E7" Then
            ' This drops rows where the outer joins found no person or the person has no surname,
            ' so E7 lists only actual contact persons.
            pub_strSQLwhereRelatietype &= " AND (tblPersonen.Achternaam Is Not Null)"
        End If

        If chkInactiefCPJN.IsChecked Then
            ' Relations without any contact row also drop out here, because a NULL IsVervallen
            ' does not equal 0.
            pub_strSQLwhereRelatietype &= " AND (tblRelatieContactpersonen.IsVervallen=0)"
        End If

        If chkPrimaireCPJN.IsChecked Then
            ' Accepting a NULL IsDefault keeps contacts that have no flag set. It also keeps
            ' relations whose outer join found no contact at all.
            pub_strSQLwhereRelatietype &= " AND (tblRelatieContactpersonen.IsDefault Is Null OR tblRelatieContactpersonen.IsDefault=1)"
            ' The appended text is the filter description, one criterion per line.
            pub_sCriteriaAlgemeen &= Environment.NewLine & "- alleen primaire contactpersonen"
        End If

        ' The order is fixed: select, base joins, relation FROM text, address join, WHERE
        ' fragments, GROUP BY, ORDER BY. The GROUP BY must follow every WHERE fragment.
        pub_SQLreportQuery = sSelect_Bedrijf & sJOIN_DB_Tables_Statement & _
                pub_strSQLFROMrelatie & _
                sJOIN_vest_Adres & _
                pub_strSQLwhereRelatietype & _
                pub_strSQLwhereRechtsvorm & _
                pub_strSQLwhereEntiteit & _
                pub_strSQLwhereBranche & _
                pub_strSQLwhereAccountant & _
                pub_strSQLwhereClientBegeleider & _
                pub_strSQLwhereDeclarant & _
                pub_strSQLwhereFiscaalAdviseur & _
                pub_strSQLwhereKvK & _
                pub_strSQLwhereGroep & _
                pub_strSQLwhereRelatieReeks & _
                sGroupBy & _
                sOrderBy

    End Sub

    ''' <summary>
    ''' Builds the phone-list query as one row per relation and contact person. The LEFT JOINs from
    ''' tblNAW keep a relation without contacts as a single row with NULL contact fields. Only NULL
    ''' values are replaced by '-'; empty strings pass through unchanged.
    ''' </summary>
    Private Sub GenereerCPRelatiesTelefoonnummerQuery()

        Dim sSelect_Bedrijf As String = " SELECT tblNAW.Zoekcode, tblNAW.BedrijfsNaam, " &
                " CASE WHEN tblNAW.[E-Mail] Is Null THEN '-' ELSE tblNAW.[E-Mail] END AS BedrijfEMail, " &
                "(CASE WHEN tblAanhef.[Aanhef] Is Not Null AND tblAanhef.[Aanhef]<>'' THEN tblAanhef.[Aanhef] + ' ' ELSE '' END) + (CASE WHEN [Voorvoegsels] Is Not Null AND [Voorvoegsels]<>'' THEN [Voorvoegsels] + ' ' ELSE '' END) + (CASE WHEN [Voorletters] Is Not Null AND [Voorletters]<>'' THEN UPPER([Voorletters]) + ' ' ELSE '' END)  + (CASE WHEN [Tussenvoegsels] Is Not Null AND [Tussenvoegsels]<>'' THEN LOWER([Tussenvoegsels]) + ' ' ELSE '' END) + ([Achternaam]) + (CASE WHEN [Achtervoegsels] Is Not Null AND [Achtervoegsels]<>'' THEN ', ' + [Achtervoegsels] ELSE '' END) AS CPVolledigeNaam, CASE WHEN tblRelatieContactpersonen.Functie Is Null THEN '-' ELSE tblRelatieContactpersonen.Functie END AS CPFunctie, CASE WHEN tblRelatieContactpersonen.TelefoonAlgemeen Is Null THEN '-' ELSE tblRelatieContactpersonen.TelefoonAlgemeen END AS CPTelNr, CASE WHEN tblRelatieContactpersonen.Email Is Null THEN '-' ELSE tblRelatieContactpersonen.Email END AS CPEMail, tblNAW.TelNr AS BedrijfTelNr1, tblNAW.TelNr2 AS BedrijfTelNr2,  tblRelatieContactpersonen.TelefoonAlgemeen AS CPTelNrAlgemeen, tblRelatieContactpersonen.TelefoonDirect  AS CPTelNrdirect, tblRelatieContactpersonen.Mobiel AS CPTelNrmobiel, tblPersonen.TelefoonPrive  AS CPTelNrprive, tblPersonen.Email AS CPEmailprive"


        Vul_SQL_FROM_RelatieStatement()
        Vul_SQL_WHERE_relatietype_Statements()

        Dim sJOIN_DB_Tables_Statement As String = " FROM tblNAW " & pub_strSQLFROMrelatie & _
                    " LEFT JOIN tblRelatieContactpersonen ON tblNAW.RelatieID = tblRelatieContactpersonen.RelatieID 
                                         LEFT JOIN tblPersonen ON tblRelatieContactpersonen.PersoonID = tblPersonen.ID
                                         LEFT JOIN tblAanhef ON tblAanhef.ID = tblPersonen.AanhefID"

        ' These are the same contact filters as in the address query, appended after the builders
        ' for the same reason.
        If chkInactiefCPJN.IsChecked Then
            pub_strSQLwhereRelatietype &= " AND (tblRelatieContactpersonen.IsVervallen=0)"
        End If

        If chkPrimaireCPJN.IsChecked Then
            pub_strSQLwhereRelatietype &= " AND (tblRelatieContactpersonen.IsDefault Is Null OR tblRelatieContactpersonen.IsDefault=1)"
            pub_sCriteriaAlgemeen &= Environment.NewLine & "- alleen primaire contactpersonen"
        End If


        ' BedrijfsNaam resolves to the selected tblNAW.BedrijfsNaam column, so rows sort by
        ' company name.
        Dim sOrderBy As String = " ORDER BY BedrijfsNaam"

        ' There is no GROUP BY here, so a relation with several contacts appears once per contact.
        pub_SQLreportQuery = sSelect_Bedrijf & sJOIN_DB_Tables_Statement & pub_strSQLwhereRelatietype & pub_strSQLwhereRechtsvorm & pub_strSQLwhereEntiteit & pub_strSQLwhereBranche & pub_strSQLwhereAccountant & pub_strSQLwhereClientBegeleider & pub_strSQLwhereDeclarant & pub_strSQLwhereFiscaalAdviseur & pub_strSQLwhereKvK & pub_strSQLwhereGroep & pub_strSQLwhereRelatieReeks & sOrderBy

    End Sub

#End Region

End Class
