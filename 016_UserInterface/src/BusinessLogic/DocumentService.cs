/*
 * Reads document rows from tblDocs with raw SQL and maps them onto Document, joining the relation
 * (tblNAW), the registrant (tblPersoneelEigen) and the incoming and outgoing post tables.
 * GetDocument fetches one row by id. GetDocumenten builds a WHERE clause from a relation, three
 * post-type flags and four substring filters, and can add a clause that drops documents linked in
 * bb_leadsheet_documents or tblGeleideJRData. Results are sorted newest first. ToFilterValue turns
 * blank text filters into an empty string, which is what the SQL's "= ''" branches test to switch
 * a filter off. Column aliases must match Document property names, because SqlQuery maps columns
 * to properties by name.
 */
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using BRANODEX.Configuration;
using BRANODEX.Domain;

namespace BusinessLogic
{
    public class DocumentService
    {
        /// <summary>
        /// The caller supplies the context; this class neither creates nor disposes it.
        /// </summary>
        private Entities dbContext;

        public DocumentService(Entities dbContext)
        {
            this.dbContext = dbContext;
        }

        public Document GetDocument(int ID)
        {
            // The id is formatted straight into the SQL text. The LEFT OUTER JOINs keep the
            // document when it has no relation, registrant or post row, and the columns from those
            // tables then come back null.
            var sql = string.Format(@"
SELECT 
tblDocs.Doc_id AS ID, 
tblDocs.DatumImport AS Datum, 
tblDocs.Naam AS Naam, 
tblDocs.Pad AS Folder, 
tblDocs.Opm AS Opmerkingen, 
tblDocs.Tref AS Trefwoord, 
tblDocs.Ref AS Referentie, 
tblDocs.Jaarcode AS Jaarcode,
 
tblPostInkomend.GekoppeldeDocID AS PoststukInID, 
tblPostUitgaand.GekoppeldeDocID AS PoststukUitID, 

tblPostInkomend.Brief AS IsPostInBrief, 
tblPostInkomend.Fax AS IsPostInFax, 
tblPostInkomend.[E-mail] AS IsPostInEmail, 
tblPostInkomend.Bestand AS IsPostInBestand, 

tblNAW.RelatieID, 
tblNAW.BedrijfsNaam AS RelatieNaam, 

tblPersoneelEigen.PersoonID AS RegistrantID, 
tblPersoneelEigen.NaamPersoneel AS RegistrantNaam

FROM tblDocs
LEFT OUTER JOIN tblNAW ON tblNAW.RelatieID = tblDocs.Rel_id 
LEFT OUTER JOIN tblPersoneelEigen ON tblPersoneelEigen.PersoonID = tblDocs.Registrant
LEFT OUTER JOIN tblPostInkomend ON tblPostInkomend.GekoppeldeDocID = tblDocs.Doc_id
LEFT OUTER JOIN tblPostUitgaand ON tblPostUitgaand.GekoppeldeDocID = tblDocs.Doc_id
WHERE tblDocs.Doc_id = {0}", ID);

            // SingleOrDefault yields null when no document has this id and throws when the joins
            // produce more than one row for it.
            var document = dbContext.Database.SqlQuery<Document>(sql).SingleOrDefault();

            return document;
        }

        /// <summary>
        /// A null relatie means all relations. The three post flags are OR-ed: a document passes if
        /// it falls in any enabled category, and with all three false nothing matches. Text filters
        /// match substrings, and a blank one is ignored.
        /// </summary>
        public List<Document> GetDocumenten(
            Relatie relatie, bool isPostIn, bool isPostUit, bool isZonderPost, 
            string jaarcode, string trefwoord, string referentie, string folder)
        {
            // {0} to {3} are filled by string.Format below, while the @-names stay as SQL
            // parameters. For example, relation 42 with only isPostIn set gives "(42 = 0 OR
            // tblNAW.RelatieID = 42)" and "(1 = 1 AND ... IS NOT NULL) OR (0 = 1 ...) OR (0 = 1
            // ...)". This fragment is concatenated into the format string, so it must not contain
            // literal braces.
            string strSQL = @" WHERE 
                                        ({0} = 0 OR tblNAW.RelatieID = {0}) AND 
                                        (
	                                        -- Post in
	                                        ({1} = 1 AND tblPostInkomend.GekoppeldeDocID IS NOT NULL) OR 
	                                        -- Post uit
	                                        ({2} = 1 AND tblPostUitgaand.GekoppeldeDocID IS NOT NULL) OR 
	                                        -- Zonder post
	                                        ({3} = 1 AND tblPostInkomend.GekoppeldeDocID IS NULL AND tblPostUitgaand.GekoppeldeDocID IS NULL)
                                        ) AND 
                                        (@jaarcode = '' OR tblDocs.Jaarcode LIKE '%' + @jaarcode + '%') AND 
                                        (@trefwoord = '' OR tblDocs.Tref LIKE '%' + @trefwoord + '%') AND 
                                        (@referentie = '' OR tblDocs.Ref LIKE '%' + @referentie + '%') AND 
                                        (@folder = '' OR tblDocs.Pad LIKE '%' + @folder + '%')";

            // This clause refers to bb_leadsheet_documents and tblGeleideJRData, which are joined
            // only in the query below, so it depends on those two joins staying in place.
            if (UserInterface.App.bHideAPDocs)
            {
                strSQL += @" AND (bb_leadsheet_documents.doc_id Is Null AND tblGeleideJRData.DocID Is Null)";
            }

            var sql = string.Format(@"
                                SELECT 
                                tblDocs.Doc_id AS ID, 
                                tblDocs.DatumImport AS Datum, 
                                tblDocs.Naam AS Naam, 
                                tblDocs.Pad AS Folder, 
                                tblDocs.Opm AS Opmerkingen, 
                                tblDocs.Tref AS Trefwoord, 
                                tblDocs.Ref AS Referentie, 
                                tblDocs.Jaarcode AS Jaarcode, 

                                tblPostInkomend.GekoppeldeDocID AS PoststukInID, 
                                tblPostUitgaand.GekoppeldeDocID AS PoststukUitID, 

                                tblPostInkomend.Brief AS IsPostInBrief, 
                                tblPostInkomend.Fax AS IsPostInFax, 
                                tblPostInkomend.[E-mail] AS IsPostInEmail, 
                                tblPostInkomend.Bestand AS IsPostInBestand, 

                                tblNAW.RelatieID, 
                                tblNAW.BedrijfsNaam AS RelatieNaam, 

                                tblPersoneelEigen.PersoonID AS RegistrantID, 
                                tblPersoneelEigen.NaamPersoneel AS RegistrantNaam

                                FROM tblDocs
                                LEFT OUTER JOIN bb_leadsheet_documents ON tblDocs.Doc_id = bb_leadsheet_documents.doc_id
                                LEFT OUTER JOIN tblGeleideJRData ON tblDocs.Doc_id = tblGeleideJRData.DocID
                                LEFT OUTER JOIN tblNAW ON tblNAW.RelatieID = tblDocs.Rel_id 
                                LEFT OUTER JOIN tblPersoneelEigen ON tblPersoneelEigen.PersoonID = tblDocs.Registrant
                                LEFT OUTER JOIN tblPostInkomend ON tblPostInkomend.GekoppeldeDocID = tblDocs.Doc_id
                                LEFT OUTER JOIN tblPostUitgaand ON tblPostUitgaand.GekoppeldeDocID = tblDocs.Doc_id" +
                                strSQL +
                                " ORDER BY Datum DESC, ID DESC",
                relatie != null ? relatie.ID : 0,
                isPostIn ? 1 : 0,
                isPostUit ? 1 : 0,
                isZonderPost ? 1 : 0);

            // The text filters travel as parameters. ToFilterValue guarantees each one is a
            // string, so "@x = ''" is true exactly when the filter is blank.
            var documenten = dbContext.Database.SqlQuery<Document>(sql,
                new SqlParameter("@jaarcode", ToFilterValue(jaarcode)),
                new SqlParameter("@trefwoord", ToFilterValue(trefwoord)),
                new SqlParameter("@referentie", ToFilterValue(referentie)),
                new SqlParameter("@folder", ToFilterValue(folder))).ToList();

            return documenten;
        }

        /// <summary>
        /// For example, null, "" and "  " all become "", while " ab " is passed through unchanged
        /// and untrimmed.
        /// </summary>
        private static string ToFilterValue(string value)
        {
            return !string.IsNullOrWhiteSpace(value) ? value : string.Empty;
        }
    }
}
