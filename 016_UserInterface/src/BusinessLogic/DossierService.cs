/*
 * Supplies the dossier schemas a relation may use, and keeps the dossier folder on disk and the
 * stored file paths in step when a relation's Zoekcode changes. GetDossierschemas returns either
 * the relation's own schema or all schemas, narrowed to the one named "Minimum" without license
 * ID15. AssignDefaultSchema then picks one of these for a newly added relation. RenameDossier
 * compares Zoekcode with its original value in the Entity Framework change tracker, moves the
 * folder under the DigitaalDossier root, and rewrites the path columns in tblDocs and
 * tblDocMakerBatchDocs. Every failure is raised as a ServiceException framed by ErrorMessage.
 */
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Data.SqlClient;
using System.IO;
using System.Linq;
using BRANODEX;
using BRANODEX.Configuration;
using BRANODEX.Domain;
using BRANODEX.Services;

namespace BusinessLogic
{
    public class DossierService
    {
        private Entities dbContext;
        /// <summary>
        /// Every ServiceException in this class uses this as its format string, with {0} receiving
        /// the specific reason.
        /// </summary>
        private const string ErrorMessage = @"
De gegevens kunnen niet opgeslagen worden. 

Het wijzigen van de zoekcode resulteert in het aanpassen van de naam van de dossiermap op schijf aan de nieuwe zoekcode. Dit is niet gelukt vanwege de volgende reden:

{0}";
        /// <summary>
        /// Used only by UpdateDocumentPaths to strip both paths.
        /// </summary>
        readonly BRANODEX.Miscelaneous PMmisc = new BRANODEX.Miscelaneous();

        public DossierService(Entities dbContext)
        {
            this.dbContext = dbContext;
        }

        /// <summary>
        /// With relatieID &gt; 0, returns a one-element list holding that relation's schema, which
        /// may itself be null, or returns null when the relation does not exist. Otherwise returns
        /// all schemas sorted by Naam.
        /// </summary>
        public List<Dossierschema> GetDossierschemas(int relatieID)
        {
            Dossierschema singleSchema;
            

            if (relatieID > 0)
            {
                var relatie = dbContext.Relaties
                    .Where(r => r.ID == relatieID)
                    .Include(r => r.Dossierschema)
                    .SingleOrDefault();

                // Callers must handle this null separately from an empty list.
                if (relatie == null) return null;

                return new List<Dossierschema>() { relatie.Dossierschema };
            }

            var schemas = dbContext.Dossierschemas.OrderBy(d => d.Naam).ToList();
            var isLicenceValid = BRANODEX.Services.LicentieService.Current.HeeftGeldigeLicentie(LicentieID.ID15_DossiersAanpassen);
            
            // Without the license, the result is a one-element list with the "Minimum" schema. It
            // holds null if no schema has that name, and SingleOrDefault throws if two do.
            if (!isLicenceValid)
            {
                singleSchema = schemas.SingleOrDefault(s => s.Naam == "Minimum");
                return new List<Dossierschema>() { singleSchema };
            }

            return schemas;
        }

        /// <summary>
        /// Acts only on relations still in the added state, so an existing relation keeps its
        /// schema.
        /// </summary>
        public void AssignDefaultSchema(Relatie relatie, List<Dossierschema> availableSchemas)
        {
            if (relatie == null) return;
            if (!relatie.IsAdded) return;
            if (availableSchemas == null || availableSchemas.Count == 0) return;

            // A single choice, such as the one-element list returned above, is taken as it is.
            if (availableSchemas.Count == 1)
            {
                relatie.Dossierschema = availableSchemas[0];
                return;
            }

            // Schema ID 2 is chosen for a klant or prospect and ID 1 otherwise. If the list has no
            // schema with that ID, the relation's schema becomes null.
            var schemaID = relatie.IsKlant || relatie.IsProspect ? 2 : 1;
            relatie.Dossierschema = availableSchemas.SingleOrDefault(s => s.ID == schemaID);
        }

        /// <summary>
        /// Must run before the context saves. OriginalValue is the value as loaded, and once
        /// changes are saved it equals the current value, so nothing would be renamed.
        /// </summary>
        public void RenameDossier(Relatie relatie)
        {
            if (relatie == null) return;

            var original = dbContext.Entry(relatie).Property(p => p.Zoekcode);
            var oldValue = original.OriginalValue;

            if (relatie.Zoekcode == oldValue) return;
            
            if (string.IsNullOrWhiteSpace(ConfigService.Current.DigitaalDossier))
            {
                throw new ServiceException(string.Format(ErrorMessage, 
                    "De instelling DigitaalDossier heeft geen waarde."));
            }
            
            // For example, a root R with old code "ABC" and new code "ABD" gives R\ABC and R\ABD.
            var originalDossierPath = Path.Combine(ConfigService.Current.DigitaalDossier, oldValue);
            var dossierPath = Path.Combine(ConfigService.Current.DigitaalDossier, relatie.Zoekcode);

            // The folder is moved first, so if the move throws, the database paths are left
            // untouched. The paths are still rewritten when the old folder did not exist.
            RenameDossierFolder(originalDossierPath, dossierPath);
            UpdateDocumentPaths(relatie, originalDossierPath, dossierPath);
        }

        /// <summary>
        /// Does nothing when the old folder is absent, and refuses to move when the target folder
        /// already exists.
        /// </summary>
        private void RenameDossierFolder(string originalDossierPath, string dossierPath)
        {
            if (Directory.Exists(originalDossierPath))
            {
                if (Directory.Exists(dossierPath))
                {
                    var error = string.Format("De doelmap {0} bestaat al.", dossierPath);
                    throw new ServiceException(string.Format(ErrorMessage, error));
                }

                // Each exception type is mapped to a user message; the IOException case adds a
                // hint that the folder may be open.
                try
                {
                    Directory.Move(originalDossierPath, dossierPath);
                }
                catch (UnauthorizedAccessException)
                {
                    throw new ServiceException(string.Format(ErrorMessage, 
                        "U heeft onvoldoende rechten voor het wijzigen van de naam van de dossiermap."));
                }
                catch (IOException ioException)
                {
                    var error = string.Format(@"{0}

Mogelijk is de map op dit moment in gebruik. 
Zorg er voor er geen documenten in de map of onderliggende mappen geopend zijn en dat de map of onderliggende mappen niet open staan in de Windows Verkenner (Explorer).", ioException.Message);

                    throw new ServiceException(string.Format(ErrorMessage, error));
                }
                catch (Exception e)
                {
                    throw new ServiceException(string.Format(ErrorMessage, e.Message));
                }
            }
        }

        private void UpdateDocumentPaths(Relatie relatie, string originalDossierPath, string dossierPath)
        {
            var configurationRoot = ConfigService.Current.DigitaalDossier;
            // Contains matches the root anywhere in the path. When it matches, both paths go
            // through SStripFilePath before being used as prefixes.
            if (originalDossierPath.Contains(configurationRoot))
            {
                originalDossierPath = PMmisc.SStripFilePath(originalDossierPath);
                dossierPath = PMmisc.SStripFilePath(dossierPath);
            }

            // The prefix is replaced by keeping Pad from position len(old)+1 onward. For example,
            // with old "X\ABC" (length 5) and Pad "X\ABC\sub\a.pdf" (length 15), substring(Pad, 6,
            // 11) gives "\sub\a.pdf", so the new Pad is "X\ABD\sub\a.pdf". The WHERE clause
            // matches the folder itself and anything below it, only for this relation.
            var sql = string.Format(@"
                                UPDATE tblDocs
                                SET Pad = @dossierPath + substring(Pad, len(@originalDossierPath) + 1, len(Pad) - len(@originalDossierPath) + 1)
                                WHERE 
                                Rel_id = {0} AND 
                                (Pad like @originalDossierPath OR Pad like @originalDossierPath + '\%')", relatie.ID);

            dbContext.Database.ExecuteSqlCommand(sql,
                new SqlParameter("@originalDossierPath", (object)originalDossierPath ?? DBNull.Value),
                new SqlParameter("@dossierPath", (object)dossierPath ?? DBNull.Value));

            // The batch table is updated only if it exists, which is checked over a separate ODBC
            // connection.
            if (new DataBase(ConfigService.Current.OdbcConnectionString).TableExists("tblDocMakerBatchDocs"))
            {
                sql = string.Format(@"
                                UPDATE tblDocMakerBatchDocs
                                SET Bestandspad = @dossierPath + substring(Bestandspad, len(@originalDossierPath) + 1, len(Bestandspad) - len(@originalDossierPath) + 1)
                                WHERE 
                                RelatieID = {0} AND 
                                (Bestandspad like @originalDossierPath OR Bestandspad like @originalDossierPath + '\%')", relatie.ID);

                dbContext.Database.ExecuteSqlCommand(sql,
                    new SqlParameter("@originalDossierPath", (object)originalDossierPath ?? DBNull.Value),
                    new SqlParameter("@dossierPath", (object)dossierPath ?? DBNull.Value));
            }
        }
    }
}
