' Builds the SQL text for two relation reports of this window and stores it in pub_SQLreportQuery.
' Each method puts together the same parts in order: SELECT, FROM with joins, a WHERE set from
' checkbox state, the shared filter fragments held in the pub_strSQLwhere* fields, and ORDER BY
' Zoekcode. The client-list method writes its own relation-type WHERE into
' pub_strSQLwhereRelatietype. The wide-field report first calls Vul_SQL_FROM_RelatieStatement and
' Vul_SQL_WHERE_relatietype_Statements, then appends to their results. Both methods add
' contact-person conditions and record the primary-contact choice in pub_sCriteriaAlgemeen.
Partial Public Class RelatieReportWindow
    Inherits System.Windows.Window

#Region " Declaraties "

    'Variabelen voor samenstellen van SQL opdracht

    'ADVISEUR gerelateerde aanvullende criteria

#End Region


#Region " Genereren overzicht 'Volledige Klantenlijst'"

    ''' <summary>
    ''' Builds the full client list, with one row per client and per contact person whose person has
    ''' no death date, and '-' in place of null or empty values. The pub_strSQLwhere* fragments are
    ''' only read here and are pasted after the WHERE in a fixed order with no separator added.
    ''' Whatever text they hold when this runs ends up in the query, and ORDER BY Zoekcode always
    ''' comes last.
    ''' </summary>
    Private Sub GenereerVolledigeKlantenQuery()
        '-----------------------------------------------------
        'het samenstellen van de query voor de volledige klantenlijst
        '-----------------------------------------------------
        Dim strSQLFROMklant, strSQLWHEREklant, strSQLSELECTklant, strSQLORDERklant As String

        ' KvK-nummer is left-padded with zeros to eight characters when it is 4 to 7 long. For
        ' example, '12345' (length 5) becomes '00012345', while lengths 3 or 9 pass unchanged.
        ' Dates use CONVERT style 105, giving dd-mm-yyyy in char(10). Any nonzero check flag shows
        ' 'Ja'. The KvK, inspection and UWV names come from correlated scalar subqueries on
        ' tblKlantenRelaties, so each may yield at most one row per client.
        ' ISNULL(NULLIF(x,'-'),'-') turns a null result, including no row at all, into '-'.
        strSQLSELECTklant = " SELECT tblNAW.RelatieID, tblNAW.Zoekcode, tblNAW.BedrijfsNaam, Klanten.KlantNr" _
                            & ", (CASE WHEN Klanten.[KvK-nummer] Is Null OR Klanten.[KvK-nummer]='' THEN '-'" _
                            & " ELSE (CASE WHEN LEN(Klanten.[KvK-nummer])=7 THEN '0' + Klanten.[KvK-nummer]" _
                            & " ELSE (CASE WHEN LEN(Klanten.[KvK-nummer])=6 THEN '00' + Klanten.[KvK-nummer]" _
                            & " ELSE (CASE WHEN LEN(Klanten.[KvK-nummer])=5 THEN '000' + Klanten.[KvK-nummer]" _
                            & " ELSE (CASE WHEN LEN(Klanten.[KvK-nummer])=4 THEN '0000' + Klanten.[KvK-nummer]" _
                            & " ELSE Klanten.[KvK-nummer]" _
                            & " END) END) END) END) END) AS KvKNr" _
                            & ", CASE WHEN InschrijfdatumKvK Is Null THEN '-'" _
                            & " ELSE CONVERT(char(10), InschrijfdatumKvK, 105) END AS InschrijfdatumKvK" _
                            & ", CASE WHEN Klanten.[IB/VPB-nummer] Is Null OR Klanten.[IB/VPB-nummer]='' THEN '-'" _
                            & " ELSE Klanten.[IB/VPB-nummer] END AS RSIN" _
                            & ", CASE WHEN Klanten.[LB-nummer] Is Null OR Klanten.[LB-nummer]='' THEN '-'" _
                            & " ELSE Klanten.[LB-nummer] END AS LHnr" _
                            & ", CASE WHEN Klanten.[OB-nummer] Is Null OR Klanten.[OB-nummer]='' THEN '-'" _
                            & " ELSE Klanten.[OB-nummer] END AS OBnr" _
                            & ", CASE WHEN Klanten.BtwIdentificatienummer Is Null OR Klanten.BtwIdentificatienummer='' THEN '-'" _
                            & " ELSE Klanten.BtwIdentificatienummer END AS BTWidnr" _
                            & ", CASE WHEN tblNAW.TelNr Is Null THEN '-' ELSE tblNAW.TelNr END AS TelNr" _
                            & ", CASE WHEN tblNAW.FaxNr Is Null THEN '-' ELSE tblNAW.FaxNr END AS FaxNr" _
                            & ", CASE WHEN tblNAW.[E-Mail] Is Null THEN '-' ELSE tblNAW.[E-Mail] END AS BedrijfEMail" _
                            & ", CASE WHEN tblPersoneelEigen.NaamPersoneel Is Null THEN '-' ELSE tblPersoneelEigen.NaamPersoneel END AS ClientBegeleider" _
                            & ", CASE WHEN tblPersoneelEigen_1.NaamPersoneel Is Null THEN '-' ELSE tblPersoneelEigen_1.NaamPersoneel END AS Accountant" _
                            & ", CASE WHEN tblPersoneelEigen_2.NaamPersoneel Is Null THEN '-' ELSE tblPersoneelEigen_2.NaamPersoneel END AS Declarant" _
                            & ", CASE WHEN tblPersoneelEigen_3.NaamPersoneel Is Null THEN '-' ELSE tblPersoneelEigen_3.NaamPersoneel END AS FiscaalAdviseur" _
                            & ", CASE WHEN tblPersoneelEigen_4.NaamPersoneel Is Null THEN '-' ELSE tblPersoneelEigen_4.NaamPersoneel END AS KwaliteitsBeoordelaarIntern" _
                            & ", CASE WHEN  tblPersonen.VolledigeNaam Is Null THEN '-' ELSE  tblPersonen.VolledigeNaam END AS KwaliteitsBeoordelaarExtern" _
                            & ", CASE WHEN tblRechtsvormen.Rechtsvorm Is Null THEN '-' ELSE tblRechtsvormen.Rechtsvorm END AS Rechtsvorm" _
                            & ", CASE WHEN tblGroepen.Groepsnaam Is Null THEN '-' ELSE tblGroepen.Groepsnaam END AS GroepsNaam" _
                            & ", CASE WHEN Klanten.DatumOpgericht Is Null THEN '-'" _
                            & " ELSE CONVERT(char(10), Klanten.DatumOpgericht, 105) END AS DatumOpgericht" _
                            & ", CASE WHEN tblEntiteiten.Entiteit Is Null THEN '-' ELSE tblEntiteiten.Entiteit END AS Entiteit" _
                            & ", CASE WHEN tblBranches.Branche Is Null THEN '-' ELSE tblBranches.Branche END AS Branche" _
                            & ", CASE WHEN Klanten.chkVrijwilligeControle <>0 THEN 'Ja' ELSE 'Nee' END AS VrijwilligeControleClient" _
                            & ", CASE WHEN Klanten.chkWettelijkeControle <>0 THEN 'Ja' ELSE 'Nee' END AS WettelijkeControleClient" _
                            & ", CASE WHEN Klanten.chkOOB <>0 THEN 'Ja' ELSE 'Nee' END AS OOBControleClient" _
                            & ", ISNULL(NULLIF((SELECT tblNAW_1.BedrijfsNaam" _
                            & " FROM (tblKlantenRelaties INNER JOIN tblKVK ON tblKlantenRelaties.Relatie = tblKVK.RelatieID)" _
                            & " INNER JOIN tblNAW AS tblNAW_1 ON tblKlantenRelaties.Relatie = tblNAW_1.RelatieID " _
                            & " WHERE tblKlantenRelaties.RelatieID = tblNAW.RelatieID" _
                            & " ),'-'),'-') as KvKNaam" _
                            & ", ISNULL(NULLIF((SELECT tblNAW_1.BedrijfsNaam" _
                            & " FROM (tblKlantenRelaties INNER JOIN tblInspectie ON tblKlantenRelaties.Relatie = tblInspectie.RelatieID)" _
                            & " INNER JOIN tblNAW AS tblNAW_1 ON tblKlantenRelaties.Relatie = tblNAW_1.RelatieID " _
                            & " WHERE tblKlantenRelaties.RelatieID = tblNAW.RelatieID" _
                            & " ),'-'),'-') as InspectieNaam" _
                            & ", ISNULL(NULLIF((SELECT tblInspectie.Code" _
                            & " FROM (tblKlantenRelaties INNER JOIN tblInspectie ON tblKlantenRelaties.Relatie = tblInspectie.RelatieID)" _
                            & " INNER JOIN tblNAW AS tblNAW_1 ON tblKlantenRelaties.Relatie = tblNAW_1.RelatieID " _
                            & " WHERE tblKlantenRelaties.RelatieID = tblNAW.RelatieID" _
                            & " ),'-'),'-') as InspectieCode" _
                            & ", ISNULL(NULLIF((SELECT tblNAW_1.BedrijfsNaam" _
                            & " FROM (tblKlantenRelaties INNER JOIN tblBedrijfsverenigingen ON tblKlantenRelaties.Relatie = tblBedrijfsverenigingen.RelatieID)" _
                            & " INNER JOIN tblNAW AS tblNAW_1 ON tblKlantenRelaties.Relatie = tblNAW_1.RelatieID " _
                            & " WHERE tblKlantenRelaties.RelatieID = tblNAW.RelatieID" _
                            & " ),'-'),'-') as UWVNaam" _
                            & ", CASE WHEN Klanten.Bedrijfsverenigingnummer Is Null THEN '-'" _
                            & " ELSE Klanten.Bedrijfsverenigingnummer END AS UWVNr" _
                            & ", CASE WHEN tblPersonen_1.VolledigeNaam Is Null THEN '-'" _
                            & " ELSE tblPersonen_1.VolledigeNaam END AS CPVolledigeNaam" _
                            & ", CASE WHEN tblRelatieContactpersonen.Functie Is Null THEN '-'" _
                            & " ELSE tblRelatieContactpersonen.Functie END AS CPFunctie" _
                            & ", CASE WHEN tblRelatieContactpersonen.TelefoonAlgemeen Is Null THEN '-'" _
                            & " ELSE tblRelatieContactpersonen.TelefoonAlgemeen END AS CPTelNr" _
                            & ", CASE WHEN tblRelatieContactpersonen.Email Is Null THEN '-'" _
                            & " ELSE tblRelatieContactpersonen.Email END AS CPEMail" _
                            & ", CASE WHEN VestAdres Is Null OR VestAdres='' THEN '-'" _
                            & " ELSE VestAdres END AS VestAdres, VestPostcode, VestPlaats, VestLand" _
                            & ", CASE WHEN PostAdres Is Null OR PostAdres='' THEN '-'" _
                            & " ELSE PostAdres END AS PostAdres, PostPostcode, PostPlaats, PostLand" _
                            & ", CASE WHEN FactuurAdres Is Null OR FactuurAdres='' THEN '-'" _
                            & " ELSE FactuurAdres END AS FactuurAdres, FactuurPostcode, FactuurPlaats, FactuurLand"

        ' The nested parentheses close once per join, so adding a join means adding one opening
        ' bracket at the front. Each tblPersoneelEigen alias stands for one role column of
        ' Klanten. The NOT EXISTS test sits in the ON clause of the contact-person join, so
        ' deceased contacts are dropped without dropping the client. The address derived tables
        ' appended next join on tblNAW.RelatieID per AdresTypeID (1, 2 or 3). They build the
        ' street line as Straat + ' ' + Huisnummer + toevoeging; for example 'Dorpsstraat', '12',
        ' 'a' gives 'Dorpsstraat 12a', and a null house number contributes ''.
        strSQLFROMklant = " FROM ((((((((((((Klanten 
                                                        INNER JOIN tblNAW ON Klanten.RelatieID = tblNAW.RelatieID) 
                                                        LEFT JOIN tblPersoneelEigen ON Klanten.[Client begeleider] = tblPersoneelEigen.PersoonID) 
                                                        LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_1 ON Klanten.Accountant = tblPersoneelEigen_1.PersoonID) 
                                                        LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_3 ON Klanten.[Fiscaal adviseur] = tblPersoneelEigen_3.PersoonID) 
                                                        LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_2 ON Klanten.Declarant = tblPersoneelEigen_2.PersoonID) 
                                                        LEFT JOIN tblRechtsvormen ON Klanten.Rechtsvorm = tblRechtsvormen.RechtsvormID) 
                                                        LEFT JOIN tblEntiteiten ON tblNAW.Entiteit = tblEntiteiten.ID) 
                                                        LEFT JOIN tblGroepen ON Klanten.Groepsnaam = tblGroepen.ID) 
                                                        LEFT JOIN tblBranches ON Klanten.Branche = tblBranches.BranchID) 
                                                        LEFT JOIN tblPersoneelEigen AS tblPersoneelEigen_4 ON Klanten.KwaliteitsBeoordelaarIntern = tblPersoneelEigen_4.PersoonID) 
                                                        LEFT JOIN tblPersonen ON Klanten.KwaliteitsBeoordelaarExtern = tblPersonen.ID) 
                                                        LEFT JOIN tblRelatieContactpersonen ON tblNAW.RelatieID = tblRelatieContactpersonen.RelatieID AND NOT EXISTS (SELECT * FROM tblPersonen AS tblPersonenOverleden WHERE tblPersonenOverleden.ID = tblRelatieContactpersonen.PersoonID AND tblPersonenOverleden.Overlijdensdatum Is Not Null)) 
                                                        LEFT JOIN tblPersonen AS tblPersonen_1 ON tblRelatieContactpersonen.PersoonID = tblPersonen_1.ID"

        'BRON: frmParameters.vb  ->  sub GeefAdresgegevens()
        Dim strAdressen As String = " LEFT OUTER JOIN (SELECT tblRelatieAdressen.RelatieID, ISNULL(NULLIF(tblAdressen.Straat,''),'') + ISNULL(NULLIF(' ' + tblAdressen.Huisnummer,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummertoevoeging,''),'') AS VestAdres, tblAdressen.Postcode AS VestPostcode, tblAdressen.Plaats AS VestPlaats, tblIsoLanden.Naam AS VestLand FROM (Klanten INNER JOIN (tblRelatieAdressen INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) ON Klanten.RelatieID = tblRelatieAdressen.RelatieID) INNER JOIN tblIsoLanden ON tblAdressen.LandID = tblIsoLanden.ID WHERE AdresTypeID=1) AS VestAdresRelaties ON VestAdresRelaties.RelatieID = tblNAW.RelatieID" _
                                    & " LEFT OUTER JOIN (SELECT tblRelatieAdressen.RelatieID, ISNULL(NULLIF(tblAdressen.Straat,''),'') + ISNULL(NULLIF(' ' + tblAdressen.Huisnummer,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummertoevoeging,''),'') AS PostAdres, tblAdressen.Postcode AS PostPostcode, tblAdressen.Plaats AS PostPlaats, tblIsoLanden.Naam AS PostLand FROM (Klanten INNER JOIN (tblRelatieAdressen INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) ON Klanten.RelatieID = tblRelatieAdressen.RelatieID) INNER JOIN tblIsoLanden ON tblAdressen.LandID = tblIsoLanden.ID WHERE AdresTypeID=2) AS PostAdresRelaties ON PostAdresRelaties.RelatieID = tblNAW.RelatieID" _
                                    & " LEFT OUTER JOIN (SELECT tblRelatieAdressen.RelatieID, ISNULL(NULLIF(tblAdressen.Straat,''),'') + ISNULL(NULLIF(' ' + tblAdressen.Huisnummer,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummertoevoeging,''),'') AS FactuurAdres, tblAdressen.Postcode AS FactuurPostcode, tblAdressen.Plaats AS FactuurPlaats, tblIsoLanden.Naam AS FactuurLand FROM (Klanten INNER JOIN (tblRelatieAdressen INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) ON Klanten.RelatieID = tblRelatieAdressen.RelatieID) INNER JOIN tblIsoLanden ON tblAdressen.LandID = tblIsoLanden.ID WHERE AdresTypeID=3) AS FactAdresRelaties ON FactAdresRelaties.RelatieID = tblNAW.RelatieID"

        'WHERE
        If chkActief.IsChecked = True Then
            ' tblPersonen_1 is left-joined, so a customer without any contact person passes the
            ' Overlijdensdatum test through the null. Contact persons with a death date are left out
            ' in the join, so a customer with only such contacts keeps one row without contact person.
            pub_strSQLwhereRelatietype = " WHERE (Klanten.Vervallen=0) AND (tblPersonen_1.Overlijdensdatum Is Null)"
        ElseIf chkInactief.IsChecked = True Then
            ' Inactive clients are those with Vervallen set to any nonzero value.
            pub_strSQLwhereRelatietype = " WHERE (Klanten.Vervallen<>0) AND (tblPersonen_1.Overlijdensdatum Is Null)"
        Else    'alle klanten
            ' Without a status choice only the death-date test remains, so both active and
            ' inactive clients are listed.
            pub_strSQLwhereRelatietype = " WHERE (tblPersonen_1.Overlijdensdatum Is Null)"
        End If

        'Contactpersonen
        If chkInactiefCPJN.IsChecked = True Then
            ' IsVervallen is null for a client without contact rows, and null=0 is not true, so
            ' such clients drop out of the list while this box is checked.
            pub_strSQLwhereRelatietype &= " AND (tblRelatieContactpersonen.IsVervallen=0)"
        End If
        ' Unlike the inactive-contact test, this condition lets the null case through. Clients
        ' without any contact person stay in the list, next to those whose contact is marked
        ' primary.
        If chkPrimaireCPJN.IsChecked = True Then
            ' Only IsDefault values null and 1 pass; a 0 or any other value removes that contact
            ' row.
            pub_strSQLwhereRelatietype &= " AND (tblRelatieContactpersonen.IsDefault Is Null OR tblRelatieContactpersonen.IsDefault=1)"
            ' The description is appended with a line break rather than assigned, so each call
            ' adds a line to whatever pub_sCriteriaAlgemeen already holds. Only the
            ' primary-contact choice is recorded there; the inactive-contact filter adds no text.
            pub_sCriteriaAlgemeen &= System.Environment.NewLine & "- alleen primaire contactpersonen"
        End If

        'ORDER BY
        strSQLORDERklant = " ORDER BY Zoekcode"

        'query samenstellen
        pub_SQLreportQuery = strSQLSELECTklant & strSQLFROMklant & strAdressen & pub_strSQLwhereRelatietype _
                            & pub_strSQLwhereRechtsvorm & pub_strSQLwhereEntiteit & pub_strSQLwhereBranche _
                            & pub_strSQLwhereAccountant & pub_strSQLwhereClientBegeleider & pub_strSQLwhereDeclarant _
                            & pub_strSQLwhereFiscaalAdviseur & pub_strSQLwhereKvK & pub_strSQLwhereGroep _
                            & pub_strSQLwhereRelatieReeks & strSQLORDERklant

    End Sub

#End Region

#Region " Genereren overzichten '77 relatievelden'"
    ''' <summary>
    ''' Builds the wide relation report with relation, address, contact-person and private-address
    ''' columns for every relation type that Vul_SQL_FROM_RelatieStatement brings into the FROM
    ''' part. Vul_SQL_FROM_RelatieStatement must run before the SELECT string is built, because
    ''' pub_strSQLFROMrelatie is read directly after FROM tblNAW. The relation-type WHERE is filled
    ''' only after all joins are in place. The contact-person conditions are then appended to it, so
    ''' they extend the WHERE that the call produced.
    ''' </summary>
    Private Sub Genereer77veldenRelatieQuery()

        'FROM
        Vul_SQL_FROM_RelatieStatement()
        'SELECT
        Dim strSQLSELECTrelatie As String = ""

        ' The client branch selects Klanten columns, and the joins added further down under the
        ' same checkbox also reference Klanten, so both places must be changed together.
        If chkKlanten.IsChecked = True Then
            ' The '--,Klantsoort' line is an SQL line comment that works only because this
            ' multi-line literal keeps its line breaks. If the lines were joined, every column
            ' after it would be commented out. Klant sinds is formatted with style 105 as
            ' dd-mm-yyyy.
            strSQLSELECTrelatie = " SELECT
	                        Klanten.KlantNr	As Klantnummer
	                        ,tblNAW.Zoekcode	
	                        ,tblNAW.BedrijfsNaam AS Relatie	
	                        ,tblEntiteiten.Entiteit	
	                        --,Klantsoort	
	                        ,tblGroepen.Groepsnaam AS Klantgroep	
	                        ,tblRechtsvormen.Rechtsvorm	
	                        ,tblNAW.[Internet-adres] AS Internetadres	
	                        ,tblNAW.[E-Mail] AS [E-mail algemeen]	
	                        ,Klanten.EmailDigitaleFactuur AS [E-mail 1 digitale factuur]	
	                        ,Klanten.EmailDigitaleFactuur2 AS [E-mail 2 digitale factuur]	
	                        ,tblNAW.TelNr AS Telefoonnummer	
	                        ,tblNAW.TelNr2 AS [Telefoonnummer 2]	
	                        ,Klanten.[KvK-nummer]	
	                        ,Klanten.[IB/VPB-nummer] AS [RSIN-nummer]
	                        ,Klanten.[LB-nummer] AS [LH-nummer]	
	                        ,Klanten.[OB-nummer] AS Omzetbelastingnummer
	                        ,Klanten.BtwIdentificatienummer AS [BTW-identificatienummer]
	                        ,Klanten.SbiCodeID AS [SBI-code]	
	                        ,CONVERT(char(10), Klanten.Startdatum, 105) AS [Klant sinds]"

        Else
            'het moeten nieteens klanten zijn
            strSQLSELECTrelatie = " SELECT
	                        tblNAW.Zoekcode	
	                        ,tblNAW.BedrijfsNaam AS Relatie	
	                        ,tblEntiteiten.Entiteit	
	                        ,tblNAW.[Internet-adres] AS Internetadres	
	                        ,tblNAW.[E-Mail] AS [E-mail algemeen]	
	                        ,tblNAW.TelNr AS Telefoonnummer	
	                        ,tblNAW.TelNr2 AS [Telefoonnummer 2]"
        End If

        ' Both SELECT branches end without a trailing comma, so this part starts with one. The
        ' Vest, Post, Factuur and Stat columns come from the derived tables for AdresTypeID 1 to 4
        ' joined below. In the CASE columns a null falls into ELSE. For a relation without a
        ' contact person this gives Geslacht 'vrouw', Primair 'ja' and Actief contact 'nee'. Adres
        ' privé builds the street line the same way as the client list, from the address linked to
        ' the person.
        strSQLSELECTrelatie &= " ,VestStraat	
	                    ,VestHuisnummer	
	                    ,VestHuisnummertoevoeging	
	                    ,VestPostcode	
	                    ,VestPlaats	
	                    ,VestLand	
	                    ,PostStraat	
	                    ,PostHuisnummer	
	                    ,PostHuisnummertoevoeging	
	                    ,PostPostcode	
	                    ,PostPlaats	
	                    ,PostLand	
	                    ,FactuurStraat	
	                    ,FactuurHuisnummer	
	                    ,FactuurHuisnummertoevoeging	
	                    ,FactuurPostcode	
	                    ,FactuurPlaats	
	                    ,FactuurLand	
	                    ,StatStraat	
	                    ,StatHuisnummer	
	                    ,StatHuisnummertoevoeging	
	                    ,StatPostcode	
	                    ,StatPlaats	
	                    ,StatLand	
	                    ,tblPersonen.VolledigeNaam AS Persoon	
	                    ,CASE WHEN tblPersonen.IsVrouw = 0 THEN 'man' ELSE 'vrouw' END AS Geslacht
	                    ,tblAanhef.Aanhef AS Aanhef	
	                    ,tblPersonen.Roepnaam	
	                    ,tblPersonen.Voorletters	
	                    ,tblPersonen.Tussenvoegsels	
	                    ,tblPersonen.Achternaam	
	                    ,tblPersonen.Meisjesnaam AS Geboortenaam	
	                    ,CONVERT(char(10), tblPersonen.Geboortedatum, 105) AS Geboortedatum	
	                    ,tblPersonen.Geboorteplaats	
	                    ,CONVERT(char(10), tblPersonen.Overlijdensdatum, 105) AS Overlijdensdatum	
	                    ,tblPersonen.BSN AS [BSN-nummer]	
	                    ,tblPersonen.Voorvoegsels AS [Titel(s) voor]	
	                    ,tblPersonen.Achtervoegsels AS [Titel(s) achter]	
	                    ,tblRelatieContactpersonen.TelefoonAlgemeen AS [Tel. algemeen]	
	                    ,tblRelatieContactpersonen.TelefoonDirect AS [Tel. direct]
	                    ,tblRelatieContactpersonen.Mobiel	
	                    ,tblPersonen.TelefoonPrive AS [Telefoon privé]
	                    ,tblRelatieContactpersonen.Email AS [E-mail contact]	
	                    ,tblPersonen.Email AS [E-mail privé]	
	                    ,CASE WHEN tblRelatieContactpersonen.IsDefault = 0 THEN 'nee' ELSE 'ja' END AS Primair	
	                    ,CASE WHEN tblRelatieContactpersonen.IsVervallen = 0 THEN 'ja' ELSE 'nee' END AS [Actief contact]	
	                    ,tblRelatieContactpersonen.Functie	
	                    ,tblRelatieContactpersonen.Afdeling	
	                    ,ISNULL(NULLIF(tblAdressen.Straat,''),'') + ISNULL(NULLIF(' ' + tblAdressen.Huisnummer,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummertoevoeging,''),'') AS [Adres privé]	
	                    ,tblAdressen.Straat	
	                    ,tblAdressen.Huisnummer	
	                    ,tblAdressen.Huisnummertoevoeging	
	                    ,tblAdressen.Postcode	
	                    ,tblAdressen.Plaats	
	                    ,tblIsoLanden.Naam AS Land
                    FROM tblNAW" & pub_strSQLFROMrelatie

        ' tblRechtsvormen and tblGroepen are joined only for clients, matching the client-only
        ' columns Rechtsvorm and Klantgroep in the SELECT.
        If chkKlanten.IsChecked = True Then
            ' Both joins are keyed on Klanten columns, so they depend on Klanten being present in
            ' the client FROM part.
            strSQLSELECTrelatie &= " LEFT JOIN tblRechtsvormen On Klanten.Rechtsvorm = tblRechtsvormen.RechtsvormID 
                        Left JOIN tblGroepen ON Klanten.Groepsnaam = tblGroepen.ID"
        End If

        ' The deceased-contact exclusion is added to the ON clause only when at least one
        ' relation-type box is checked; with none checked, contacts with a death date are also
        ' listed. Each remaining contact person gives its own row, so a relation appears once per
        ' contact. The address derived tables start from tblNAW rather than Klanten, so they serve
        ' every relation type. Their inner tblAdressen and tblIsoLanden refer to each subquery's
        ' own FROM and do not clash with the private-address joins of the outer query.
        strSQLSELECTrelatie &= " LEFT JOIN tblEntiteiten ON tblNAW.Entiteit = tblEntiteiten.ID 
                        LEFT JOIN tblRelatieContactpersonen ON tblNAW.RelatieID = tblRelatieContactpersonen.RelatieID" &
                        If(chkKlanten.IsChecked = True OrElse chkAdviseurs.IsChecked = True OrElse chkLeveranciers.IsChecked = True OrElse chkOverige.IsChecked = True, " AND NOT EXISTS (SELECT * FROM tblPersonen AS tblPersonenOverleden WHERE tblPersonenOverleden.ID = tblRelatieContactpersonen.PersoonID AND tblPersonenOverleden.Overlijdensdatum Is Not Null)", "") & " 
                        LEFT JOIN tblPersonen ON tblRelatieContactpersonen.PersoonID = tblPersonen.ID
			            LEFT JOIN tblAanhef ON tblAanhef.ID = tblPersonen.AanhefID
			            LEFT JOIN tblAdressen ON tblAdressen.ID = tblPersonen.AdresID
			            LEFT JOIN tblIsoLanden ON tblAdressen.LandID = tblIsoLanden.ID
				                LEFT OUTER JOIN (SELECT
					            tblRelatieAdressen.RelatieID,
					            tblAdressen.Straat AS VestStraat, tblAdressen.Huisnummer AS VestHuisnummer, tblAdressen.Huisnummertoevoeging AS VestHuisnummertoevoeging,
					            tblAdressen.Postcode AS VestPostcode, tblAdressen.Plaats AS VestPlaats, tblIsoLanden.Naam AS VestLand
					            FROM (tblNAW INNER JOIN (tblRelatieAdressen INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) ON tblNAW.RelatieID = tblRelatieAdressen.RelatieID) INNER JOIN tblIsoLanden ON tblAdressen.LandID = tblIsoLanden.ID
					            WHERE AdresTypeID=1)
					            AS VestAdresRelaties ON VestAdresRelaties.RelatieID = tblNAW.RelatieID
				            LEFT OUTER JOIN (SELECT
					            tblRelatieAdressen.RelatieID, 
					            tblAdressen.Straat AS PostStraat, tblAdressen.Huisnummer AS PostHuisnummer, tblAdressen.Huisnummertoevoeging AS PostHuisnummertoevoeging,
					            tblAdressen.Postcode AS PostPostcode, tblAdressen.Plaats AS PostPlaats, tblIsoLanden.Naam AS PostLand
					            FROM (tblNAW INNER JOIN (tblRelatieAdressen INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) ON tblNAW.RelatieID = tblRelatieAdressen.RelatieID) INNER JOIN tblIsoLanden ON tblAdressen.LandID = tblIsoLanden.ID
					            WHERE AdresTypeID=2)
					            AS PostAdresRelaties ON PostAdresRelaties.RelatieID = tblNAW.RelatieID
				            LEFT OUTER JOIN (SELECT
					            tblRelatieAdressen.RelatieID,
					            tblAdressen.Straat AS FactuurStraat, tblAdressen.Huisnummer AS FactuurHuisnummer, tblAdressen.Huisnummertoevoeging AS FactuurHuisnummertoevoeging,
					            tblAdressen.Postcode AS FactuurPostcode, tblAdressen.Plaats AS FactuurPlaats, tblIsoLanden.Naam AS FactuurLand
					            FROM (tblNAW INNER JOIN (tblRelatieAdressen INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) ON tblNAW.RelatieID = tblRelatieAdressen.RelatieID) INNER JOIN tblIsoLanden ON tblAdressen.LandID = tblIsoLanden.ID
					            WHERE AdresTypeID=3)
					            AS FactAdresRelaties ON FactAdresRelaties.RelatieID = tblNAW.RelatieID
				            LEFT OUTER JOIN (SELECT
					            tblRelatieAdressen.RelatieID,
					            tblAdressen.Straat AS StatStraat, tblAdressen.Huisnummer AS StatHuisnummer, tblAdressen.Huisnummertoevoeging AS StatHuisnummertoevoeging,
					            tblAdressen.Postcode AS StatPostcode, tblAdressen.Plaats AS StatPlaats, tblIsoLanden.Naam AS StatLand
					            FROM (tblNAW INNER JOIN (tblRelatieAdressen INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) ON tblNAW.RelatieID = tblRelatieAdressen.RelatieID) INNER JOIN tblIsoLanden ON tblAdressen.LandID = tblIsoLanden.ID
					            WHERE AdresTypeID=4)
					            AS StatAdresRelaties ON StatAdresRelaties.RelatieID = tblNAW.RelatieID"

        'WHERE relatietype
        Vul_SQL_WHERE_relatietype_Statements()

        'Contactpersonen
        If chkInactiefCPJN.IsChecked = True Then
            ' Same rule as in the client list: a relation without contact rows has null
            ' IsVervallen and drops out while this box is checked.
            pub_strSQLwhereRelatietype &= " AND (tblRelatieContactpersonen.IsVervallen=0)"
        End If
        ' Appended after Vul_SQL_WHERE_relatietype_Statements, so it extends the WHERE that call
        ' produced. Relations without any contact person still pass through the null case.
        If chkPrimaireCPJN.IsChecked = True Then
            ' Only IsDefault values null and 1 pass, so a relation keeps its primary contacts, or
            ' its single row without contact.
            pub_strSQLwhereRelatietype &= " AND (tblRelatieContactpersonen.IsDefault Is Null OR tblRelatieContactpersonen.IsDefault=1)"
            ' Adds the same description line as the client list, again appended to the existing
            ' text of pub_sCriteriaAlgemeen.
            pub_sCriteriaAlgemeen &= System.Environment.NewLine & "- alleen primaire contactpersonen"
        End If

        'ORDER BY
        Dim strORDERBY As String = " ORDER BY Zoekcode"

        'query samenstellen
        pub_SQLreportQuery = strSQLSELECTrelatie & pub_strSQLwhereRelatietype _
                            & pub_strSQLwhereRechtsvorm & pub_strSQLwhereEntiteit & pub_strSQLwhereBranche _
                            & pub_strSQLwhereAccountant & pub_strSQLwhereClientBegeleider & pub_strSQLwhereDeclarant _
                            & pub_strSQLwhereFiscaalAdviseur & pub_strSQLwhereKvK & pub_strSQLwhereGroep _
                            & pub_strSQLwhereRelatieReeks & strORDERBY

    End Sub
#End Region

End Class
