/*
 * Reads and updates incoming and outgoing post items with raw SQL through the Entities context
 * given to the constructor. Incoming items come from tblPostInkomend and outgoing ones from
 * tblPostUitgaand. Each side has a lookup by post number, a filtered list, an open-item count for
 * one staff member and a method that marks an item done. Every selected column has an alias that
 * matches a property of PoststukIn or PoststukUit, because SqlQuery fills those objects by column
 * name. Both list queries can also drop items whose document appears in bb_leadsheet_documents or
 * tblGeleideJRData, depending on UserInterface.App.bHideAPDocs at the moment of the call.
 */
using BRANODEX.Domain;
using System;
using System.Data.Entity;
using System.Linq;
using System.Collections.Generic;

namespace BusinessLogic
{
    /// <summary>
    /// Holds no state besides the context, so each method runs its own query and nothing is cached
    /// between calls.
    /// </summary>
    public class PostService
    {
        /// <summary>
        /// Supplied by the caller and never created or disposed here, so its lifetime belongs to
        /// the caller.
        /// </summary>
        private Entities dbContext;

        public PostService(Entities dbContext)
        {
            this.dbContext = dbContext;
        }

        /// <summary>
        /// Returns the incoming item with the given post number, or null when no row matches;
        /// SingleOrDefault throws if several rows share the number. The left joins keep the item
        /// when its staff member, relations or document are missing, and those fields then come
        /// back null.
        /// </summary>
        public PoststukIn GetPoststukIn(int postnummer)
        {
            // The number is formatted straight into the SQL text. DocumentRegistratieType is 'DR'
            // only when a DigiRecord ID is set, so an item with no linked document at all gets
            // 'File', because every tblDocs column is null for it.
            string getPoststukInSql = String.Format(@"
                                SELECT 
                                tblPostInkomend.Postnummer, 
                                tblPostInkomend.Datum, 
                                tblPostInkomend.Omschrijving AS Toelichting, 
                                tblPostInkomend.Voldaan AS IsAfgehandeld, 

                                tblPostInkomend.Brief AS IsBrief, 
                                tblPostInkomend.Fax AS IsFax, 
                                tblPostInkomend.[E-mail] AS IsEmail, 
                                tblPostInkomend.Bestand AS IsBestand, 

                                tblPersoneelEigen.PersoonID AS VoorPersoonID, 
                                tblPersoneelEigen.NaamPersoneel AS VoorPersoonNaam, 

                                VanRelaties.RelatieID AS VanRelatieID, 
                                VanRelaties.BedrijfsNaam AS VanRelatieNaam, 
                                VanRelaties.[E-Mail] AS VanRelatieEmail, 

                                TbvRelaties.RelatieID AS TbvRelatieID, 
                                TbvRelaties.BedrijfsNaam AS TbvRelatieNaam, 

                                tblDocs.Doc_id as DocumentID, 
                                tblDocs.Naam as DocumentNaam, 
                                tblDocs.Pad as DocumentFolder, 
                                tblDocs.Opm AS DocumentOpmerkingen,
                                tblDocs.Tref AS DocumentTrefwoord, 
                                tblDocs.Ref AS DocumentReferentie, 
                                tblDocs.Jaarcode AS DocumentJaarcode,
                                tblDocs.DigiRecordDocumentID,
                                CASE WHEN tblDocs.DigiRecordDocumentID Is Not Null THEN 'DR' ELSE 'File' END AS DocumentRegistratieType

                                FROM tblPostInkomend 
                                LEFT OUTER JOIN tblPersoneelEigen ON tblPersoneelEigen.PersoonID = tblPostInkomend.Voor
                                LEFT OUTER JOIN tblNAW AS VanRelaties ON VanRelaties.RelatieID = tblPostInkomend.Van 
                                LEFT OUTER JOIN tblNAW AS TbvRelaties ON TbvRelaties.RelatieID = tblPostInkomend.Tbv
                                LEFT OUTER JOIN tblDocs ON tblDocs.Doc_id = tblPostInkomend.GekoppeldeDocID 
                                WHERE tblPostInkomend.Postnummer = {0}", postnummer);

            // The aliases above must keep matching PoststukIn property names, since SqlQuery maps
            // result columns to properties by name.
            return this.dbContext.Database.SqlQuery<PoststukIn>(getPoststukInSql).SingleOrDefault();
        }

        /// <summary>
        /// Returns dated incoming items that pass every active filter, newest first. A null person
        /// or relation, or a null, empty or whitespace text, turns that filter off. Text filters
        /// match anywhere in the value, so jaarcode '19' also matches '2019'. isOpenstaand selects
        /// rows with Voldaan = 0 and isAfgehandeld rows with Voldaan = 1; both true returns both,
        /// and both false returns nothing.
        /// </summary>
        public List<PoststukIn> GetPostIn(Personeelslid voor, Relatie van, Relatie tenBehoeveVan, string jaarcode, string trefwoord, string referentie, string folder,
            bool isOpenstaand, bool isAfgehandeld)
        {

            // String.Format does not fill these {0} to {8} placeholders. SqlQuery binds them to
            // the arguments below, by position, so reordering either side moves a value to another
            // filter. A value of 0 or '' means that filter is not in use.
            string apDocsQuerySnippet = @" WHERE 
                                tblPostInkomend.Datum IS NOT NULL AND 
                                ({0} = 0 OR tblPersoneelEigen.PersoonID = {0}) AND 
                                ({1} = 0 OR VanRelaties.RelatieID = {1}) AND 
                                ({2} = 0 OR TbvRelaties.RelatieID = {2}) AND 
                                ({3} = '' OR tblDocs.Jaarcode LIKE '%' + {3} + '%') AND 
                                ({4} = '' OR tblDocs.Tref LIKE '%' + {4} + '%') AND 
                                ({5} = '' OR tblDocs.Ref LIKE '%' + {5} + '%') AND 
                                ({6} = '' OR tblDocs.Pad LIKE '%' + {6} + '%') AND 
                                (({7} = 1 AND Voldaan = 0) OR ({8} = 1 AND Voldaan = 1))";

            // The flag is read on each call, so changing it affects the next search without a new
            // service.
            if (UserInterface.App.bHideAPDocs)
            {
                // A document that has a row in either table is left out. The joins give at most
                // one row per document, so each post item appears once.
                apDocsQuerySnippet += " AND (bb_leadsheet_documents.doc_id Is Null AND tblGeleideJRData.DocID Is Null)";
            }

            // The string is built in a fixed order: joins, then the WHERE snippet, whose exclusion
            // test names the two derived-table aliases, then ORDER BY. When the flag is off, those
            // two joins still run, but no condition uses them. Items with the same date are
            // ordered by the higher post number first.
            string getPostInSql = @"
                                SELECT 
                                tblPostInkomend.Postnummer, 
                                tblPostInkomend.Datum, 
                                tblPostInkomend.Omschrijving AS Toelichting, 
                                tblPostInkomend.Voldaan AS IsAfgehandeld, 

                                tblPostInkomend.Brief AS IsBrief, 
                                tblPostInkomend.Fax AS IsFax, 
                                tblPostInkomend.[E-mail] AS IsEmail, 
                                tblPostInkomend.Bestand AS IsBestand, 

                                tblPersoneelEigen.PersoonID AS VoorPersoonID, 
                                tblPersoneelEigen.NaamPersoneel AS VoorPersoonNaam, 

                                VanRelaties.RelatieID AS VanRelatieID, 
                                VanRelaties.BedrijfsNaam AS VanRelatieNaam, 
                                VanRelaties.[E-Mail] AS VanRelatieEmail, 

                                TbvRelaties.RelatieID AS TbvRelatieID, 
                                TbvRelaties.BedrijfsNaam AS TbvRelatieNaam, 

                                tblDocs.Doc_id as DocumentID, 
                                tblDocs.Naam as DocumentNaam, 
                                tblDocs.Pad as DocumentFolder, 
                                tblDocs.Opm AS DocumentOpmerkingen, 
                                tblDocs.Tref AS DocumentTrefwoord, 
                                tblDocs.Ref AS DocumentReferentie, 
                                tblDocs.Jaarcode AS DocumentJaarcode,
                                tblDocs.DigiRecordDocumentID,
                                CASE WHEN tblDocs.DigiRecordDocumentID Is Not Null THEN 'DR' ELSE 'File' END AS DocumentRegistratieType

                                FROM tblPostInkomend 
                                LEFT OUTER JOIN tblPersoneelEigen ON tblPersoneelEigen.PersoonID = tblPostInkomend.Voor
                                LEFT OUTER JOIN tblNAW AS VanRelaties ON VanRelaties.RelatieID = tblPostInkomend.Van 
                                LEFT OUTER JOIN tblNAW AS TbvRelaties ON TbvRelaties.RelatieID = tblPostInkomend.Tbv
                                LEFT OUTER JOIN tblDocs ON tblDocs.Doc_id = tblPostInkomend.GekoppeldeDocID
                                LEFT OUTER JOIN (SELECT DISTINCT doc_id FROM bb_leadsheet_documents) AS bb_leadsheet_documents ON tblDocs.Doc_id = bb_leadsheet_documents.doc_id
						        LEFT OUTER JOIN (SELECT DISTINCT DocID FROM tblGeleideJRData) AS tblGeleideJRData ON tblDocs.Doc_id = tblGeleideJRData.DocID" + apDocsQuerySnippet + " ORDER BY tblPostInkomend.Datum DESC, tblPostInkomend.Postnummer DESC";

            // IDs become 0 when no object is given, whitespace-only texts become empty, and the
            // booleans become 1 or 0. Example: voor with ID 7, every other filter empty,
            // isOpenstaand true and isAfgehandeld false yields the dated items for person 7 with
            // Voldaan = 0. ToList runs the query at once.
            return this.dbContext.Database.SqlQuery<PoststukIn>(getPostInSql,
                                (voor != null ? voor.ID : 0), 
                                (van != null ? van.ID : 0), 
                                (tenBehoeveVan != null ? tenBehoeveVan.ID : 0), 
                                !String.IsNullOrWhiteSpace(jaarcode) ? jaarcode : String.Empty,
                                !String.IsNullOrWhiteSpace(trefwoord) ? trefwoord : String.Empty,
                                !String.IsNullOrWhiteSpace(referentie) ? referentie : String.Empty,
                                !String.IsNullOrWhiteSpace(folder) ? folder : String.Empty,
                                isOpenstaand != false ? 1 : 0, 
                                isAfgehandeld != false ? 1 : 0).ToList();
        }

        /// <summary>
        /// Outgoing counterpart of GetPoststukIn: it returns null when no row has the number and
        /// throws when several do. Van is the own staff member and Aan the addressed relation,
        /// aliased as Voor; Tav comes back as plain text rather than a joined contact.
        /// </summary>
        public PoststukUit GetPoststukUit(int postnummer)
        {
            string getPoststukUitSql = String.Format(@"
                                SELECT
                                tblPostUitgaand.PostNummer, 
                                tblPostUitgaand.Datum, 
                                tblPostUitgaand.Omschrijving AS Toelichting,
                                tblPostUitgaand.[Check] AS IsAfgehandeld, 

                                tblPersoneelEigen.PersoonID AS VanPersoonID, 
                                tblPersoneelEigen.NaamPersoneel AS VanPersoonNaam, 

                                VoorRelaties.RelatieID AS VoorRelatieID,
                                VoorRelaties.BedrijfsNaam AS VoorRelatieNaam, 

                                tblPostUitgaand.Tav AS TavContactpersoonNaam, 

                                TbvRelaties.RelatieID AS TbvRelatieID, 
                                TbvRelaties.BedrijfsNaam AS TbvRelatieNaam, 

                                tblDocs.Doc_id as DocumentID, 
                                tblDocs.Naam as DocumentNaam, 
                                tblDocs.Pad as DocumentFolder, 
                                tblDocs.Opm AS DocumentOpmerkingen, 
                                tblDocs.Tref AS DocumentTrefwoord, 
                                tblDocs.Ref AS DocumentReferentie, 
                                tblDocs.Jaarcode AS DocumentJaarcode,
                                tblDocs.DigiRecordDocumentID,
                                CASE WHEN tblDocs.DigiRecordDocumentID Is Not Null THEN 'DR' ELSE 'File' END AS DocumentRegistratieType

                                FROM tblPostUitgaand
                                LEFT OUTER JOIN tblPersoneelEigen ON tblPersoneelEigen.PersoonID = tblPostUitgaand.Van 
                                LEFT OUTER JOIN tblNAW AS VoorRelaties ON VoorRelaties.RelatieID = tblPostUitgaand.Aan 
                                LEFT OUTER JOIN tblNAW AS TbvRelaties ON TbvRelaties.RelatieID = tblPostUitgaand.Tbv
                                LEFT OUTER JOIN tblDocs ON tblDocs.Doc_id = tblPostUitgaand.GekoppeldeDocID
                                WHERE tblPostUitgaand.Postnummer = {0}", postnummer);

            // Mapped by column name onto PoststukUit, so the aliases must match its properties.
            return this.dbContext.Database.SqlQuery<PoststukUit>(getPoststukUitSql).SingleOrDefault();
        }

        /// <summary>
        /// Returns dated outgoing items addressed to a relation (Aan set and not 0), newest first,
        /// with the same filter scheme as GetPostIn but tested on [Check] instead of Voldaan. Here
        /// jaarcode must equal tblDocs.Jaarcode exactly, so '19' does not match '2019'.
        /// </summary>
        public List<PoststukUit> GetPostUit(Personeelslid van, Relatie voor, string terAttentieVan, Relatie tenBehoeveVan,
            string jaarcode, string trefwoord, string referentie, string folder, bool isOpenstaand, bool isAfgehandeld)
        {

            // In this snippet {0} filters the addressed relation and {1} the own staff member, so
            // the argument list passes voor before van.
            string apDocsQuerySnippet = @" WHERE 
                                tblPostUitgaand.Datum IS NOT NULL AND 
                                tblPostUitgaand.Aan IS NOT NULL AND 
                                tblPostUitgaand.Aan <>0 AND 
                                ({0} = 0 OR VoorRelaties.RelatieID = {0}) AND 
                                ({1} = 0 OR tblPersoneelEigen.PersoonID = {1}) AND 
                                ({2} = 0 OR TbvRelaties.RelatieID = {2}) AND 
                                ({3} = '' OR tblDocs.Jaarcode = {3}) AND 
                                ({4} = '' OR tblDocs.Tref LIKE '%' + {4} + '%') AND
                                ({5} = '' OR tblDocs.Ref LIKE '%' + {5} + '%') AND 
                                ({6} = '' OR tblDocs.Pad LIKE '%' + {6} + '%') AND 
                                (({7} = 1 AND [Check] = 0) OR ({8} = 1 AND [Check] = 1))";

            if (UserInterface.App.bHideAPDocs)
            {
                // Items with no linked document still pass, because both joined columns are null
                // for them.
                apDocsQuerySnippet += " AND (bb_leadsheet_documents.doc_id Is Null AND tblGeleideJRData.DocID Is Null)";
            }

            // Same structure as the incoming list query: joins, then the WHERE snippet, then ORDER
            // BY date and post number, both descending.
            string getPostUitSql = @"
                                SELECT
                                tblPostUitgaand.PostNummer, 
                                tblPostUitgaand.Datum, 
                                tblPostUitgaand.Omschrijving AS Toelichting, 
                                tblPostUitgaand.[Check] AS IsAfgehandeld, 

                                tblPersoneelEigen.PersoonID AS VanPersoonID, 
                                tblPersoneelEigen.NaamPersoneel AS VanPersoonNaam, 

                                VoorRelaties.RelatieID AS VoorRelatieID,
                                VoorRelaties.BedrijfsNaam AS VoorRelatieNaam, 
                                VoorRelaties.[E-Mail] AS VoorRelatieEmail,

                                tblPostUitgaand.Tav AS TavContactpersoonNaam, 

                                TbvRelaties.RelatieID AS TbvRelatieID, 
                                TbvRelaties.BedrijfsNaam AS TbvRelatieNaam, 

                                tblDocs.Doc_id as DocumentID, 
                                tblDocs.Naam as DocumentNaam, 
                                tblDocs.Pad as DocumentFolder, 
                                tblDocs.Opm AS DocumentOpmerkingen, 
                                tblDocs.Tref AS DocumentTrefwoord, 
                                tblDocs.Ref AS DocumentReferentie, 
                                tblDocs.Jaarcode AS DocumentJaarcode,
                                tblDocs.DigiRecordDocumentID,
                                CASE WHEN tblDocs.DigiRecordDocumentID Is Not Null THEN 'DR' ELSE 'File' END AS DocumentRegistratieType

                                FROM tblPostUitgaand
                                LEFT OUTER JOIN tblPersoneelEigen ON tblPersoneelEigen.PersoonID = tblPostUitgaand.Van 
                                LEFT OUTER JOIN tblNAW AS VoorRelaties ON VoorRelaties.RelatieID = tblPostUitgaand.Aan 
                                LEFT OUTER JOIN tblNAW AS TbvRelaties ON TbvRelaties.RelatieID = tblPostUitgaand.Tbv
                                LEFT OUTER JOIN tblDocs ON tblDocs.Doc_id = tblPostUitgaand.GekoppeldeDocID
                                LEFT OUTER JOIN (SELECT DISTINCT doc_id FROM bb_leadsheet_documents) AS bb_leadsheet_documents ON tblDocs.Doc_id = bb_leadsheet_documents.doc_id
						        LEFT OUTER JOIN (SELECT DISTINCT DocID FROM tblGeleideJRData) AS tblGeleideJRData ON tblDocs.Doc_id = tblGeleideJRData.DocID" + apDocsQuerySnippet + " ORDER BY tblPostUitgaand.Datum DESC, tblPostUitgaand.PostNummer DESC";

            // Arguments follow placeholder order: voor for {0}, van for {1}, tenBehoeveVan for
            // {2}, then the four texts and the two status flags as 1 or 0.
            return this.dbContext.Database.SqlQuery<PoststukUit>(getPostUitSql,
                                    (voor != null ? voor.ID : 0), 
                                    (van != null ? van.ID : 0), 
                                    (tenBehoeveVan != null ? tenBehoeveVan.ID : 0), 
                                    !String.IsNullOrWhiteSpace(jaarcode) ? jaarcode : String.Empty,
                                    !String.IsNullOrWhiteSpace(trefwoord) ? trefwoord : String.Empty,
                                    !String.IsNullOrWhiteSpace(referentie) ? referentie : String.Empty,
                                    !String.IsNullOrWhiteSpace(folder) ? folder : String.Empty,
                                    isOpenstaand != false ? 1 : 0, 
                                    isAfgehandeld != false ? 1 : 0).ToList();
        }

        /// <summary>
        /// Counts dated, unhandled incoming items (Voldaan = 0) assigned to the given staff member.
        /// Without a staff member it returns 0 and runs no query. Single cannot fail here because
        /// COUNT(*) always returns one row.
        /// </summary>
        public Int32 GetAantalOpenstaandePostIn(Personeelslid voor)
        {
            if (voor == null)
                return 0;

            string aantalOpenstaandePostInSql = String.Format(@"
SELECT COUNT(*) 
FROM tblPostInkomend 
WHERE 
tblPostInkomend.Datum IS NOT NULL AND 
tblPostInkomend.Voor = {0} AND Voldaan = 0", voor.ID);

            return this.dbContext.Database.SqlQuery<Int32>(aantalOpenstaandePostInSql).Single();
        }

        /// <summary>
        /// Counts dated, unhandled outgoing items sent by the staff member, with the same Aan
        /// conditions as GetPostUit. The bHideAPDocs exclusion is not applied, so with that flag on
        /// the count can be higher than the open list for the same person.
        /// </summary>
        public Int32 GetAantalOpenstaandePostUit(Personeelslid van)
        {
            if (van == null)
                return 0;

            string aantalOpenstaandePostUitSql = String.Format(@"
SELECT COUNT(*) 
FROM tblPostUitgaand 
WHERE 
tblPostUitgaand.Datum IS NOT NULL AND 
tblPostUitgaand.Aan IS NOT NULL AND 
tblPostUitgaand.Aan <>0 AND 
tblPostUitgaand.Van = {0} AND [Check] = 0", van.ID);

            return this.dbContext.Database.SqlQuery<Int32>(aantalOpenstaandePostUitSql).Single();
        }

        /// <summary>
        /// Sets Voldaan = 1 directly in the database without going through the change tracker.
        /// Returns true only when exactly one row changed, so an unknown post number gives false.
        /// The passed object's IsAfgehandeld is left as it was.
        /// </summary>
        public Boolean MarkeerAfgehandeld(PoststukIn poststuk)
        {
            return (this.dbContext.Database.ExecuteSqlCommand("UPDATE tblPostInkomend SET Voldaan = 1 WHERE Postnummer = {0}", poststuk.Postnummer) == 1);
        }

        /// <summary>
        /// Same for outgoing post, setting [Check] = 1; the post number goes in as a command
        /// parameter through the {0} placeholder.
        /// </summary>
        public Boolean MarkeerAfgehandeld(PoststukUit poststuk)
        {
            return (this.dbContext.Database.ExecuteSqlCommand("UPDATE tblPostUitgaand SET [Check] = 1 WHERE Postnummer = {0}", poststuk.Postnummer) == 1);
        }
    }
}
