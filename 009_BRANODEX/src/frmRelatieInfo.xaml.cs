/*
 * Shows a read-only text summary of one relation: the caller fills the public RelatieID or
 * Zoekcode field before the window renders, and on first render the text is built from the
 * database and split into a title and a body. VulKlantenInfo first checks whether the relation has
 * a default contact person, because that decides which columns and joins the next queries use. It
 * then tries a customer query that joins Klanten, and falls back to a query on tblNAW alone when
 * that returns no row. Both paths produce a string of the form "name@" + newline + body, and the
 * render handler depends on that marker. If neither query finds a row, the empty result makes the
 * split throw and the window closes itself.
 */
using System;
using System.Data;
using BRANODEX.Configuration;
using System.Windows;
using System.Windows.Markup;
using System.Diagnostics.CodeAnalysis;
using System.Runtime.CompilerServices;
using System.Windows.Controls;

namespace BRANODEX
{
    public partial class frmRelatieInfo : Window, IComponentConnector
    {
        #region Variables

        private readonly Miscelaneous PMmisc = new Miscelaneous();
        /// <summary>
        /// Database access for this window, built in the constructor from the configured ODBC
        /// connection string; every query in VulKlantenInfo goes through its GetRecord, which is
        /// used here as returning a single DataRow or null.
        /// </summary>
        private DataBase PMdb;

        /// <summary>
        /// Relation key used when pub_sZoekcode is empty; the caller must set it before the
        /// window's content renders, because the render handler reads it then.
        /// </summary>
        public int pub_iRelatieID;
        /// <summary>
        /// Search code that takes precedence over pub_iRelatieID whenever it is not the empty
        /// string. A null value also counts as set: SqlTekst passes null through, and concatenating
        /// it yields an empty literal, Zoekcode=''.
        /// </summary>
        public string pub_sZoekcode = "";

        #endregion /Variables

        #region Constructor

        public frmRelatieInfo()
        {
            // Must run before anything touches txtKlantNaam or txtKlantInfo, since the
            // XAML-generated wiring assigns those controls here.
            InitializeComponent();

            // The connection is created per window instance and is not shared with other forms
            // through this field.
            PMdb = new DataBase(ConfigService.Current.OdbcConnectionString);
        }

        #endregion // Constructor

        #region Form Events

        /// <summary>
        /// Runs after the first render, so the caller has had the chance to set pub_iRelatieID or
        /// pub_sZoekcode after construction and before Show. Any failure while loading or splitting
        /// the text closes the window instead of showing an empty or partial form.
        /// </summary>
        private void Window_ContentRendered(object sender, EventArgs e)
        {
            try
            {
                // The returned text is either empty or starts with the relation name followed by
                // "@" and a newline.
                string sKlantInfo = VulKlantenInfo();
                // Finds the first "@", the separator between the display name and the detail body.
                // When VulKlantenInfo returned an empty string, this gives -1, and the Substring
                // below throws, which routes to the catch.
                int i = sKlantInfo.IndexOf("@");
                // Everything before the marker is the name. For example, "Bakkerij
                // Jansen@\r\nVolledige..." gives "Bakkerij Jansen".
                string sKlantNaam = sKlantInfo.Substring(0, i);
                txtKlantNaam.Text = "Relatie-details van '" + sKlantNaam + "'";
                // Skips three characters, the "@" plus the two-character "\r\n" newline used on
                // Windows, so the body starts at its first real line.
                txtKlantInfo.Text = sKlantInfo.Substring(i + 3);
            }
            catch
            {
                // Covers both "relation not found" (the empty string) and database errors, so the
                // user never sees an unfilled window.
                this.Close();
            }
        }

        /// <summary>
        /// Makes a value usable inside a single-quoted SQL literal by doubling each quote. For
        /// example, O'Brien becomes O''Brien. Null is returned as null.
        /// </summary>
        private static string SqlTekst(string waarde)
        {
            return waarde == null ? null : waarde.Replace("'", "''");
        }

        /// <summary>
        /// Builds the detail text in up to three queries: a check for a default contact person, a
        /// customer query, and a generic relation query that runs only if the customer query found
        /// nothing. It returns "" when no row is found at all. The lookup key is the Zoekcode when
        /// it is non-empty, otherwise the numeric RelatieID.
        /// </summary>
        public string VulKlantenInfo()
        {
            string sqlQuery;

            // check of relatie contactpersonen heeft
            if (pub_sZoekcode != "")
            {
                // Looks up the default contact person through tblNAW, because only the search code
                // is known in this branch.
                sqlQuery = "SELECT * FROM tblRelatieContactpersonen INNER JOIN tblNAW ON tblNAW.RelatieID=tblRelatieContactpersonen.RelatieID WHERE tblNAW.Zoekcode='" + SqlTekst(pub_sZoekcode) + "' AND  tblRelatieContactpersonen.IsDefault<>0";
            }
            else
            {
                // The ID is an int, so it is concatenated without quotes or escaping.
                sqlQuery = "SELECT * FROM tblRelatieContactpersonen WHERE RelatieID = " + pub_iRelatieID.ToString() + " AND IsDefault<>0";
            }
            // Only the existence of a row matters here; its contents are not read.
            DataRow row = PMdb.GetRecord(sqlQuery);
            bool isContactpersoon = false;
            if (row != null)
            {
                isContactpersoon = true;
            }

            // Customer query; the INNER JOIN between Klanten and tblNAW further down means it
            // returns a row only for relations that are customers.
            sqlQuery = "SELECT tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.BedrijfsNaam, Klanten.KlantNr,";

            if (isContactpersoon)
            {
                // Contact columns read tblPersonen and tblRelatieContactpersonen, which are joined
                // only in this case. Without a surname, the name shows "Niet ingesteld" and the
                // other fields show "-"; an empty individual field shows "?". The name takes the
                // form salutation, full name, then the roepnaam in brackets if present, for
                // example "Mevr A. de Vries (Anna)".
                sqlQuery += @" CASE WHEN tblPersonen.Achternaam Is NULL OR tblPersonen.Achternaam ='' THEN 'Niet ingesteld' ELSE ((CASE WHEN tblPersonen.IsVrouw = 0 THEN 'Dhr' ELSE 'Mevr' END + ' ' + tblPersonen.VolledigeNaam) + (CASE WHEN tblPersonen.Roepnaam Is NULL OR tblPersonen.Roepnaam = '' THEN '' ELSE ' (' + tblPersonen.Roepnaam + ')' END)) END AS PrimaryCP,
                             CASE WHEN tblPersonen.Achternaam Is NULL OR tblPersonen.Achternaam ='' THEN '-' ELSE (CASE WHEN tblRelatieContactpersonen.Functie Is NULL OR tblRelatieContactpersonen.Functie = '' THEN '?' ELSE tblRelatieContactpersonen.Functie END) END AS FunctieCP,
                             CASE WHEN tblPersonen.Achternaam Is NULL OR tblPersonen.Achternaam ='' THEN '-' ELSE (CASE WHEN tblRelatieContactpersonen.Afdeling Is NULL OR tblRelatieContactpersonen.Afdeling = '' THEN '?' ELSE tblRelatieContactpersonen.Afdeling END) END AS AfdelingCP,
                             CASE WHEN tblPersonen.Achternaam Is NULL OR tblPersonen.Achternaam ='' THEN '-' ELSE (CASE WHEN tblRelatieContactpersonen.Mobiel Is NULL OR tblRelatieContactpersonen.Mobiel = '' THEN '?' ELSE tblRelatieContactpersonen.Mobiel END) END AS MobielCP,
                             CASE WHEN tblPersonen.Achternaam Is NULL OR tblPersonen.Achternaam ='' THEN '-' ELSE (CASE WHEN tblRelatieContactpersonen.TelefoonDirect Is NULL OR tblRelatieContactpersonen.TelefoonDirect = '' THEN '?' ELSE tblRelatieContactpersonen.TelefoonDirect END) END AS TelefoonDirectCP,
                             CASE WHEN tblPersonen.Achternaam Is NULL OR tblPersonen.Achternaam ='' THEN '-' ELSE (CASE WHEN tblRelatieContactpersonen.Email Is NULL OR tblRelatieContactpersonen.Email = '' THEN '?' ELSE tblRelatieContactpersonen.Email END) END AS EmailCP,";
            }
            else
            {
                // Constant placeholders keep the same column names, so the text builder below can
                // read PrimaryCP and the others in both cases without the contact tables being
                // joined.
                sqlQuery += @"'Niet ingesteld' AS PrimaryCP,
                            '-' AS FunctieCP,
                            '-' AS AfdelingCP,
                            '-' AS MobielCP,
                            '-' AS TelefoonDirectCP,
                            '-' AS EmailCP,";
            }

            // Left-pads KvK numbers of 4 to 7 characters with zeros to 8 characters. For example,
            // "123456" becomes "00123456"; other lengths pass unchanged, and empty or null gives
            // "-". Dates use CONVERT style 105, dd-mm-yyyy. The three scalar subqueries return the
            // company name of a linked relation that appears in tblKVK, tblInspectie or
            // tblBedrijfsverenigingen, and fall back to "-" when there is none. The address
            // columns come from the derived tables joined after the contact tables.
            sqlQuery += @" (CASE WHEN Klanten.[KvK-nummer] Is Null Or Klanten.[KvK-nummer]='' THEN '-' ELSE (CASE WHEN LEN(Klanten.[KvK-nummer])=7 THEN '0' + Klanten.[KvK-nummer] ELSE (CASE WHEN LEN(Klanten.[KvK-nummer])=6 THEN '00' + Klanten.[KvK-nummer] ELSE (CASE WHEN LEN(Klanten.[KvK-nummer])=5 THEN '000' + Klanten.[KvK-nummer] ELSE (CASE WHEN LEN(Klanten.[KvK-nummer])=4 THEN '0000' + Klanten.[KvK-nummer] ELSE Klanten.[KvK-nummer] END) END) END) END) END) AS KvKRegnr,
                                Case WHEN InschrijfdatumKvK Is Null THEN '-' ELSE CONVERT(char(10), InschrijfdatumKvK, 105) END AS InschrijfdatumKvK,
                                Case WHEN Klanten.IsParticulier=0 THEN 'Nee' ELSE 'Ja' END AS IsParticulier,
                                Case WHEN tblNAW.IsProspect=0 THEN 'Nee' ELSE 'Ja' END AS IsProspect,
                                Case WHEN Klanten.[IB/VPB-nummer] Is Null Or Klanten.[IB/VPB-nummer]='' THEN '-' ELSE Klanten.[IB/VPB-nummer] END AS IBVPBnr,
                                Case WHEN Klanten.[LB-nummer] Is Null Or Klanten.[LB-nummer]='' THEN '-' ELSE Klanten.[LB-nummer] END AS LBnr,
                                Case WHEN Klanten.[OB-nummer] Is Null Or Klanten.[OB-nummer]='' THEN '-' ELSE Klanten.[OB-nummer] END AS OBnr,
                                Case WHEN tblNAW.TelNr Is Null THEN '-' ELSE tblNAW.TelNr END AS TelNr,
                                Case WHEN tblNAW.[E-Mail] Is Null THEN '-' ELSE tblNAW.[E-Mail] END AS EMail,
                                Case WHEN tblNAW.[Internet-adres] Is Null THEN '-' ELSE tblNAW.[Internet-adres] END AS URL,
                                Case WHEN tblPersoneelEigen.NaamPersoneel Is Null THEN '-' ELSE tblPersoneelEigen.NaamPersoneel END AS ClientBegeleider,
                                Case WHEN tblPersoneelEigen_1.NaamPersoneel Is Null THEN '-' ELSE tblPersoneelEigen_1.NaamPersoneel END AS Accountant,
                                Case WHEN tblPersoneelEigen_2.NaamPersoneel Is Null THEN '-' ELSE tblPersoneelEigen_2.NaamPersoneel END AS Declarant,
                                Case WHEN tblPersoneelEigen_3.NaamPersoneel Is Null THEN '-' ELSE tblPersoneelEigen_3.NaamPersoneel END AS FiscaalAdviseur,
                                Case WHEN tblRechtsvormen.Rechtsvorm Is Null THEN '-' ELSE tblRechtsvormen.Rechtsvorm END AS Rechtsvorm,
                                Case WHEN Klanten.Branche = 0 OR Klanten.Branche Is Null THEN '-' ELSE tblBranches.Branche END AS Branche,
                                Case WHEN Klanten.DatumOpgericht Is Null THEN '-' ELSE CONVERT(char(10), Klanten.DatumOpgericht, 105) END AS DatumOpgericht,
                                Case WHEN tblEntiteiten.Entiteit Is Null THEN '-' ELSE tblEntiteiten.Entiteit END AS Entiteit,
                                ISNULL(NULLIF((SELECT
                                            tblNAW_1.BedrijfsNaam
                                            FROM (tblKlantenRelaties INNER JOIN tblKVK ON tblKlantenRelaties.Relatie = tblKVK.RelatieID) INNER JOIN tblNAW As tblNAW_1 On tblKlantenRelaties.Relatie = tblNAW_1.RelatieID
                                            WHERE tblKlantenRelaties.RelatieID = tblNAW.RelatieID
                                            ),'-'),'-') as KvK,
                            ISNULL(NULLIF((SELECT
                                            tblNAW_1.BedrijfsNaam
                                            FROM (tblKlantenRelaties INNER JOIN tblInspectie ON tblKlantenRelaties.Relatie = tblInspectie.RelatieID) INNER JOIN tblNAW As tblNAW_1 On tblKlantenRelaties.Relatie = tblNAW_1.RelatieID
                                            WHERE tblKlantenRelaties.RelatieID = tblNAW.RelatieID
                                            ),'-'),'-') as Inspectie,
                            ISNULL(NULLIF((SELECT
                                            tblNAW_1.BedrijfsNaam
                                            FROM (tblKlantenRelaties INNER JOIN tblBedrijfsverenigingen ON tblKlantenRelaties.Relatie = tblBedrijfsverenigingen.RelatieID) INNER JOIN tblNAW As tblNAW_1 On tblKlantenRelaties.Relatie = tblNAW_1.RelatieID
                                            WHERE tblKlantenRelaties.RelatieID = tblNAW.RelatieID
                                            ),'-'),'-') as UWV,
                            Case WHEN Klanten.Bedrijfsverenigingnummer Is Null THEN '-' ELSE Klanten.Bedrijfsverenigingnummer END AS UWVnr,
                            Case WHEN VestAdres Is Null Or VestAdres='' THEN '-' ELSE VestAdres END AS VestAdres, VestPC, VestPlaats,
                            Case WHEN PostAdres Is Null Or PostAdres='' THEN '-' ELSE PostAdres END AS PostAdres, PostPC, PostPlaats
                            FROM((((((Klanten 
									  INNER JOIN tblNAW ON Klanten.RelatieID = tblNAW.RelatieID) 
									  LEFT JOIN tblPersoneelEigen On Klanten.[Client begeleider] = tblPersoneelEigen.PersoonID) 
									  LEFT JOIN tblPersoneelEigen As tblPersoneelEigen_1 On Klanten.Accountant = tblPersoneelEigen_1.PersoonID) 
									  LEFT JOIN tblPersoneelEigen As tblPersoneelEigen_3 On Klanten.[Fiscaal adviseur] = tblPersoneelEigen_3.PersoonID) 
									  LEFT JOIN tblPersoneelEigen As tblPersoneelEigen_2 On Klanten.Declarant = tblPersoneelEigen_2.PersoonID) 
									  LEFT JOIN tblRechtsvormen On Klanten.Rechtsvorm = tblRechtsvormen.RechtsvormID) 
									  LEFT JOIN tblEntiteiten On tblNAW.Entiteit = tblEntiteiten.ID
                                      LEFT JOIN tblBranches ON Klanten.Branche = tblBranches.BranchID";

            // These joins must match the column choice above, since the contact columns reference
            // tblPersonen and tblRelatieContactpersonen.
            if (isContactpersoon)
            {
                sqlQuery += @" LEFT JOIN tblRelatieContactpersonen ON tblNAW.RelatieID=tblRelatieContactpersonen.RelatieID
                             LEFT JOIN tblPersonen ON tblRelatieContactpersonen.PersoonID=tblPersonen.ID";
            }

            // Derived tables for the vestiging address (AdresTypeID 1) and the post address
            // (AdresTypeID 2). Each concatenates street, a space plus house number, and the
            // addition, with nulls collapsing to empty. For example, "Dorpsstraat", "12" and "a"
            // give "Dorpsstraat 12a", and a null house number leaves just "Dorpsstraat".
            sqlQuery += @" LEFT OUTER JOIN (SELECT
                            tblRelatieAdressen.RelatieID,
                                ISNULL(NULLIF(tblAdressen.Straat,''),'') + ISNULL(NULLIF(' ' + tblAdressen.Huisnummer,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummertoevoeging,''),'') AS VestAdres,
                                tblAdressen.Postcode As VestPC, tblAdressen.Plaats As VestPlaats
                                FROM Klanten INNER JOIN (tblRelatieAdressen INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) ON Klanten.RelatieID = tblRelatieAdressen.RelatieID
                                WHERE AdresTypeID=1)
                            As VestAdresRelaties On VestAdresRelaties.RelatieID = tblNAW.RelatieID
                        LEFT OUTER JOIN (Select
                            tblRelatieAdressen.RelatieID,
                                ISNULL(NULLIF(tblAdressen.Straat,''),'') + ISNULL(NULLIF(' ' + tblAdressen.Huisnummer,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummertoevoeging,''),'') AS PostAdres,
                                tblAdressen.Postcode AS PostPC, tblAdressen.Plaats AS PostPlaats
                                FROM Klanten INNER JOIN (tblRelatieAdressen INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) ON Klanten.RelatieID = tblRelatieAdressen.RelatieID
                                WHERE AdresTypeID=2)
                            AS PostAdresRelaties ON PostAdresRelaties.RelatieID = tblNAW.RelatieID";
            // Uses the same key choice as the contact check, so both queries look at the same
            // relation.
            if (pub_sZoekcode != "")
            {
                sqlQuery += " WHERE tblNAW.Zoekcode='" + SqlTekst(pub_sZoekcode) + "'";
            }
            else
            {
                sqlQuery += " WHERE tblNAW.RelatieID=" + pub_iRelatieID.ToString();
            }
            // Picks the default contact row among all joined contact persons. It is added only
            // when one exists, because otherwise the left-joined IsDefault would be NULL, NULL <>
            // 0 is not true, and every row would be filtered out.
            if (isContactpersoon)
            {
                sqlQuery += " AND tblRelatieContactpersonen.IsDefault <>0";
            }

            // Null here means the relation is not in Klanten, or not found at all; that leaves
            // sKlantnAw empty and triggers the fallback below.
            DataRow result = PMdb.GetRecord(sqlQuery);
            string sKlantnAw = "";

            if (result != null)
            {

                // The leading name plus "@" and a newline is the format Window_ContentRendered
                // splits on, so this prefix must stay first. Postcodes are upper-cased; all other
                // values are shown as the query formatted them.
                sKlantnAw = result["BedrijfsNaam"].ToString() + "@" + Environment.NewLine +

                                    "Volledige bedrijfsnaam: " + result["BedrijfsNaam"].ToString() + Environment.NewLine +
                                    "Zoekcode: " + result["Zoekcode"].ToString() + Environment.NewLine +
                                    "Categorie: Klant" + Environment.NewLine +
                                    "Klantnr: " + result["KlantNr"].ToString() + Environment.NewLine +
                                    "= particulier: " + result["IsParticulier"].ToString() + Environment.NewLine +
                                    "= prospect: " + result["IsProspect"].ToString() + Environment.NewLine +
                                    Environment.NewLine +

                                    "Algemeen tel.nr: " + result["TelNr"].ToString() + Environment.NewLine +
                                    "Internetadres: " + result["URL"].ToString() + Environment.NewLine +
                                    "Bedrijfs-emailadres: " + result["EMail"].ToString() + Environment.NewLine +
                                    Environment.NewLine +

                                    "Primaire contactpersoon: " + result["PrimaryCP"].ToString() + Environment.NewLine +
                                    "Functie contactpersoon: " + result["FunctieCP"].ToString() + Environment.NewLine +
                                    "Afdeling contactpersoon: " + result["AfdelingCP"].ToString() + Environment.NewLine +
                                    "Mobiel tel.nr contactpersoon: " + result["MobielCP"].ToString() + Environment.NewLine +
                                    "Direct tel.nr contactpersoon: " + result["TelefoonDirectCP"].ToString() + Environment.NewLine +
                                    "Email contactpersoon: " + result["EmailCP"].ToString() + Environment.NewLine +
                                    Environment.NewLine +

                                    "Vestigingsadres:" + Environment.NewLine +
                                     result["VestAdres"].ToString() + Environment.NewLine +
                                     result["VestPC"].ToString().ToUpper() + " " + result["VestPlaats"].ToString() + Environment.NewLine +
                                     Environment.NewLine +

                                    "Postadres:" + Environment.NewLine +
                                     result["PostAdres"].ToString() + Environment.NewLine +
                                     result["PostPC"].ToString().ToUpper() + " " + result["PostPlaats"].ToString() + Environment.NewLine +
                                     Environment.NewLine +

                                    "Datum opgericht: " + result["DatumOpgericht"].ToString() + Environment.NewLine +
                                    "Rechtsvorm: " + result["Rechtsvorm"].ToString() + Environment.NewLine +
                                    "Branche: " + result["Branche"].ToString() + Environment.NewLine +
                                    "Entiteit: " + result["Entiteit"].ToString() + Environment.NewLine +
                                    Environment.NewLine +

                                    "Clientbegeleider: " + result["ClientBegeleider"].ToString() + Environment.NewLine +
                                    "Accountant: " + result["Accountant"].ToString() + Environment.NewLine +
                                    "Declarant: " + result["Declarant"].ToString() + Environment.NewLine +
                                    "Fiscaal adviseur: " + result["FiscaalAdviseur"].ToString() + Environment.NewLine +
                                    Environment.NewLine +

                                    "KvK: " + result["KvK"].ToString() + Environment.NewLine +
                                    "KvK-nr klant: " + result["KvKRegnr"].ToString() + Environment.NewLine +
                                    "Inschrijfdatum KvK: " + result["InschrijfdatumKvK"].ToString() + Environment.NewLine +
                                    Environment.NewLine +

                                    "Inspectie: " + result["Inspectie"].ToString() + Environment.NewLine +
                                    "IB/VPB-nr: " + result["IBVPBnr"].ToString() + Environment.NewLine +
                                    "LB-nr: " + result["LBnr"].ToString() + Environment.NewLine +
                                    "OB-nr: " + result["OBnr"].ToString() + Environment.NewLine +
                                    Environment.NewLine +

                                    "UWV: " + result["UWV"].ToString() + Environment.NewLine +
                                    "Bedrijfsverenigingsnummer klant: " + result["UWVnr"].ToString();
            }

            // An empty string can only mean the customer query returned no row, because a
            // successful build always contains at least the "@" marker.
            if (sKlantnAw == "")
            {

                // Fallback for relations that are not customers: it reads tblNAW directly and
                // reports which role tables the relation appears in, instead of showing customer
                // fields.
                sqlQuery = "SELECT tblNAW.RelatieID, tblNAW.ZoekCode, tblNAW.BedrijfsNaam,";

                if (isContactpersoon)
                {
                    sqlQuery += @" CASE WHEN tblPersonen.Achternaam Is NULL OR tblPersonen.Achternaam ='' THEN 'Niet ingesteld' ELSE ((CASE WHEN tblPersonen.IsVrouw = 0 THEN 'Dhr' ELSE 'Mevr' END + ' ' + tblPersonen.VolledigeNaam) + (CASE WHEN tblPersonen.Roepnaam Is NULL OR tblPersonen.Roepnaam = '' THEN '' ELSE ' (' + tblPersonen.Roepnaam + ')' END)) END AS PrimaryCP,
                             CASE WHEN tblPersonen.Achternaam Is NULL OR tblPersonen.Achternaam ='' THEN '-' ELSE (CASE WHEN tblRelatieContactpersonen.Functie Is NULL OR tblRelatieContactpersonen.Functie = '' THEN '?' ELSE tblRelatieContactpersonen.Functie END) END AS FunctieCP,
                             CASE WHEN tblPersonen.Achternaam Is NULL OR tblPersonen.Achternaam ='' THEN '-' ELSE (CASE WHEN tblRelatieContactpersonen.Afdeling Is NULL OR tblRelatieContactpersonen.Afdeling = '' THEN '?' ELSE tblRelatieContactpersonen.Afdeling END) END AS AfdelingCP,
                             CASE WHEN tblPersonen.Achternaam Is NULL OR tblPersonen.Achternaam ='' THEN '-' ELSE (CASE WHEN tblRelatieContactpersonen.Mobiel Is NULL OR tblRelatieContactpersonen.Mobiel = '' THEN '?' ELSE tblRelatieContactpersonen.Mobiel END) END AS MobielCP,
                             CASE WHEN tblPersonen.Achternaam Is NULL OR tblPersonen.Achternaam ='' THEN '-' ELSE (CASE WHEN tblRelatieContactpersonen.TelefoonDirect Is NULL OR tblRelatieContactpersonen.TelefoonDirect = '' THEN '?' ELSE tblRelatieContactpersonen.TelefoonDirect END) END AS TelefoonDirectCP,
                             CASE WHEN tblPersonen.Achternaam Is NULL OR tblPersonen.Achternaam ='' THEN '-' ELSE (CASE WHEN tblRelatieContactpersonen.Email Is NULL OR tblRelatieContactpersonen.Email = '' THEN '?' ELSE tblRelatieContactpersonen.Email END) END AS EmailCP,";
                }
                else
                {
                    sqlQuery += @"'Niet ingesteld' AS PrimaryCP,
                            '-' AS FunctieCP,
                            '-' AS AfdelingCP,
                            '-' AS MobielCP,
                            '-' AS TelefoonDirectCP,
                            '-' AS EmailCP,";
                }

                // Each JN column is "Ja" when the relation has a row in that role table. OverigJN
                // is "Ja" only when it appears in none of the five. The address columns are
                // aliased with an X suffix inside the derived tables, then exposed under the same
                // names as in the customer query.
                sqlQuery += @" Case When tblNAW.TelNr Is Null Then '-' ELSE tblNAW.TelNr END AS TelNr,
                            Case WHEN tblNAW.IsProspect=0 THEN 'Nee' ELSE 'Ja' END AS IsProspect,
                            Case WHEN tblNAW.[E-Mail] Is Null THEN '-' ELSE tblNAW.[E-Mail] END AS EMail,
                            Case WHEN tblNAW.[Internet-adres] Is Null THEN '-' ELSE tblNAW.[Internet-adres] END AS URL,
						    Case WHEN Adviseurs.RelatieID Is Not null THEN 'Ja' ELSE 'Nee' END AS AdviseurJN,
						    Case WHEN Leveranciers.RelatieID Is Not null THEN 'Ja' ELSE 'Nee' END AS LeverancierJN,
						    Case WHEN tblKvK.RelatieID Is Not null THEN 'Ja' ELSE 'Nee' END AS KvKJN,
						    Case WHEN tblInspectie.RelatieID Is Not null THEN 'Ja' ELSE 'Nee' END AS InspectieJN,
						    Case WHEN tblBedrijfsverenigingen.RelatieID Is Not null THEN 'Ja' ELSE 'Nee' END AS UWVJN,
						    Case WHEN Adviseurs.RelatieID is NULL
							    AND Leveranciers.RelatieID is NULL
							    And tblKvK.RelatieID Is NULL
							    AND tblInspectie.RelatieID is NULL
							    And tblBedrijfsverenigingen.RelatieID is NULL THEN 'Ja' ELSE 'Nee' END AS OverigJN,
						    CASE WHEN VestAdresX Is Null OR VestAdresX='' THEN '-' ELSE VestAdresX END AS VestAdres, VestPC, VestPlaats,
						    CASE WHEN PostAdresX Is Null OR PostAdresX='' THEN '-' ELSE PostAdresX END AS PostAdres, PostPC, PostPlaats
						    FROM tblNAW";

                // Contact joins follow the same rule as in the customer query: they are present
                // exactly when the contact columns need them.
                if (isContactpersoon)
                {
                    sqlQuery += @" LEFT JOIN tblRelatieContactpersonen ON tblNAW.RelatieID=tblRelatieContactpersonen.RelatieID
                             LEFT JOIN tblPersonen ON tblRelatieContactpersonen.PersoonID=tblPersonen.ID";
                }
                // The role tables are LEFT joined so that a missing role yields NULL and "Nee"
                // rather than dropping the row. These address subqueries join tblNAW instead of
                // Klanten, so non-customers also get their addresses.
                sqlQuery += @" left outer join Adviseurs on Adviseurs.RelatieID = tblNAW.RelatieID
							left outer join Leveranciers on Leveranciers.RelatieID = tblNAW.RelatieID
							left outer join tblKvK on tblKvK.RelatieID = tblNAW.RelatieID
							left outer join tblInspectie on tblInspectie.RelatieID = tblNAW.RelatieID
							left outer join tblBedrijfsverenigingen on tblBedrijfsverenigingen.RelatieID = tblNAW.RelatieID
							LEFT OUTER JOIN (SELECT
								tblRelatieAdressen.RelatieID,
								ISNULL(NULLIF(tblAdressen.Straat,''),'') + ISNULL(NULLIF(' ' + tblAdressen.Huisnummer,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummertoevoeging,''),'') AS VestAdresX,
								tblAdressen.Postcode AS VestPC, tblAdressen.Plaats AS VestPlaats
								FROM tblNAW INNER JOIN (tblRelatieAdressen INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) ON tblNAW.RelatieID = tblRelatieAdressen.RelatieID
								WHERE AdresTypeID=1)
								AS VestAdresRelaties ON VestAdresRelaties.RelatieID = tblNAW.RelatieID
							LEFT OUTER JOIN (SELECT
								tblRelatieAdressen.RelatieID,
								ISNULL(NULLIF(tblAdressen.Straat,''),'') + ISNULL(NULLIF(' ' + tblAdressen.Huisnummer,''),'') + ISNULL(NULLIF(tblAdressen.Huisnummertoevoeging,''),'') AS PostAdresX,
								tblAdressen.Postcode AS PostPC, tblAdressen.Plaats AS PostPlaats
								FROM tblNAW INNER JOIN (tblRelatieAdressen INNER JOIN tblAdressen ON tblRelatieAdressen.AdresID = tblAdressen.ID) ON tblNAW.RelatieID = tblRelatieAdressen.RelatieID
								WHERE AdresTypeID=2)
								AS PostAdresRelaties ON PostAdresRelaties.RelatieID = tblNAW.RelatieID";
                // Uses the same key rule as the first two queries, so all three look at one
                // relation.
                if (pub_sZoekcode != "")
                {
                    sqlQuery += " WHERE tblNAW.Zoekcode='" + SqlTekst(pub_sZoekcode) + "'";
                }
                else
                {
                    sqlQuery += " WHERE tblNAW.RelatieID=" + pub_iRelatieID.ToString();
                }
                // The same default-contact filter as in the customer query, for the same NULL
                // reason.
                if (isContactpersoon)
                {
                    sqlQuery += " AND tblRelatieContactpersonen.IsDefault <>0";
                }

                // If this also returns null, sKlantnAw stays empty and the caller closes the
                // window.
                result = PMdb.GetRecord(sqlQuery);
                sKlantnAw = "";

                if (result != null)
                {

                    // Keeps the "name@" + newline prefix required by the render handler. The body
                    // lists prospect and role flags instead of customer, KvK, tax and UWV details,
                    // and ends with the post address without a trailing newline.
                    sKlantnAw = result["BedrijfsNaam"].ToString() + "@" + Environment.NewLine +

                                        "Volledige naam: " + result["BedrijfsNaam"].ToString() + Environment.NewLine +
                                        "Zoekcode: " + result["Zoekcode"].ToString() + Environment.NewLine +
                                        "= prospect: " + result["IsProspect"].ToString() + Environment.NewLine +
                                        "= Adviseur: " + result["AdviseurJN"].ToString() + Environment.NewLine +
                                        "= Leverancier: " + result["LeverancierJN"].ToString() + Environment.NewLine +
                                        "= KvK: " + result["KvKJN"].ToString() + Environment.NewLine +
                                        "= Inspectie: " + result["InspectieJN"].ToString() + Environment.NewLine +
                                        "= UWV: " + result["UWVJN"].ToString() + Environment.NewLine +
                                        "= Overige: " + result["OverigJN"].ToString() + Environment.NewLine +
                                        Environment.NewLine +

                                        "Algemeen tel.nr: " + result["TelNr"].ToString() + Environment.NewLine +
                                        "Internetadres: " + result["URL"].ToString() + Environment.NewLine +
                                        "Bedrijfs-emailadres: " + result["EMail"].ToString() + Environment.NewLine +
                                        Environment.NewLine +

                                        "Primaire contactpersoon: " + result["PrimaryCP"].ToString() + Environment.NewLine +
                                        "Functie contactpersoon: " + result["FunctieCP"].ToString() + Environment.NewLine +
                                        "Afdeling contactpersoon: " + result["AfdelingCP"].ToString() + Environment.NewLine +
                                        "Mobiel tel.nr contactpersoon: " + result["MobielCP"].ToString() + Environment.NewLine +
                                        "Direct tel.nr contactpersoon: " + result["TelefoonDirectCP"].ToString() + Environment.NewLine +
                                        "Email contactpersoon: " + result["EmailCP"].ToString() + Environment.NewLine +
                                        Environment.NewLine +

                                        "Vestigingsadres:" + Environment.NewLine +
                                         result["VestAdres"].ToString() + Environment.NewLine +
                                         result["VestPC"].ToString().ToUpper() + " " + result["VestPlaats"].ToString() + Environment.NewLine +
                                         Environment.NewLine +

                                        "Postadres:" + Environment.NewLine +
                                         result["PostAdres"].ToString() + Environment.NewLine +
                                         result["PostPC"].ToString().ToUpper() + " " + result["PostPlaats"].ToString();
                }
            }

            // Either the customer text, the generic relation text, or "" when the relation could
            // not be found.
            return sKlantnAw;

        }

        /// <summary>
        /// Closes the window; nothing is saved, because the form only displays data.
        /// </summary>
        private void btnOK_Click(object sender, RoutedEventArgs e)
        {
            this.Close();
        }

        #endregion // Form Events
    }
}
