/*
 * Works with relations (Relatie). Static members turn a RelatieType into a query filter, derive a
 * relation's kind and active state, and create a new relation of a given kind. Instance members
 * check pending changes before a save and count references before a delete. ValidateSave walks the
 * change tracker for added or modified relations and runs uniqueness and entity checks, each of
 * which throws BRANODEX.ServiceException with a Dutch message; it then hands over to KlantService.
 * ValidateDelete runs one COUNT query per referencing table through CheckRelations and adds up the
 * totals through ref counters.
 */
using BRANODEX.Domain;
using System;
using System.Linq.Expressions;
using System.Linq;
using System.Data.Entity;

namespace BusinessLogic
{
    public class RelatieService
    {
        /// <summary>
        /// Passed on to KlantService in ValidateSave, so that service sees the same tracked
        /// changes.
        /// </summary>
        private Entities dbContext;

        public RelatieService(Entities dbContext)
        {
            this.dbContext = dbContext;
        }

        /// <summary>
        /// Builds an expression for a LINQ Where. With isActief null the lapsed flag is ignored;
        /// because the test is IsVervallen != isActief, true keeps rows that are not lapsed and
        /// false keeps lapsed ones. Example: Leverancier with isActief true keeps suppliers whose
        /// Leverancier.IsVervallen is false. Types with no case return null, and passing null to
        /// Queryable.Where throws.
        /// </summary>
        public static Expression<Func<Relatie, bool>> CreateRelatieTypeFilter(RelatieType relatieType, bool? isActief = null)
        {
            switch (relatieType)
            {
                // Iedere is every client, organisation or private person.
                case RelatieType.Iedere:
                case RelatieType.Klant:
                    // Iedere falls through to this case, so it also keeps only relations that have
                    // a Klant record.
                    return r => r.Klant != null && (isActief == null || r.Klant.IsVervallen != isActief);
                case RelatieType.Prospect:
                    // Prospects have no sub-record of their own, so their lapsed state is read
                    // from IsOverigeVervallen on the relation itself.
                    return r => r.IsProspect && (isActief == null || r.IsOverigeVervallen != isActief);
                case RelatieType.Leverancier:
                    return r => r.Leverancier != null && (isActief == null || r.Leverancier.IsVervallen != isActief);
                case RelatieType.Adviseur:
                    return r => r.Adviseur != null && (isActief == null || r.Adviseur.IsVervallen != isActief);
                case RelatieType.Kvk:
                    return r => r.Kvk != null && (isActief == null || r.Kvk.IsVervallen != isActief);
                case RelatieType.Belastingdienst:
                    return r => r.Belastingdienst != null && (isActief == null || r.Belastingdienst.IsVervallen != isActief);
                case RelatieType.Uwv:
                    return r => r.Uwv != null && (isActief == null || r.Uwv.IsVervallen != isActief);
                case RelatieType.OverigeRelatie:
                    // Matches relations of no other kind: not a prospect and without any Klant,
                    // Leverancier, Adviseur, Kvk, Belastingdienst or Uwv record.
                    return r => !r.IsProspect && r.Klant == null && r.Leverancier == null && r.Adviseur == null && r.Kvk == null && r.Belastingdienst == null && r.Uwv == null && (isActief == null || r.IsOverigeVervallen != isActief);
                default:
                    return null;
            }
        }

        /// <summary>
        /// Takes the first matching kind in this fixed order: Klant, Prospect, Leverancier,
        /// Adviseur, Overige, Kvk, Belastingdienst, Uwv. A relation that is both client and
        /// supplier therefore reports Klant. If none matches, the defaults Klant and active remain.
        /// isActief is always the negation of that kind's lapsed flag.
        /// </summary>
        public static void GetRelatieTypeAndStatus(Relatie relatie, out RelatieType relatieType, out bool isActief)
        {
            relatieType = RelatieType.Klant;
            isActief = true;

            if (relatie.IsKlant)
            {
                relatieType = RelatieType.Klant;
                isActief = !relatie.Klant.IsVervallen;
            }
            else if (relatie.IsProspect)
            {
                relatieType = RelatieType.Prospect;
                isActief = !relatie.IsOverigeVervallen;
            }
            else if (relatie.IsLeverancier)
            {
                relatieType = RelatieType.Leverancier;
                isActief = !relatie.Leverancier.IsVervallen;
            }
            else if (relatie.IsAdviseur)
            {
                relatieType = RelatieType.Adviseur;
                isActief = !relatie.Adviseur.IsVervallen;
            }
            else if (relatie.IsOverige)
            {
                relatieType = RelatieType.OverigeRelatie;
                isActief = !relatie.IsOverigeVervallen;
            }
            else if (relatie.IsKvk)
            {
                relatieType = RelatieType.Kvk;
                isActief = !relatie.Kvk.IsVervallen;
            }
            else if (relatie.IsBelastingdienst)
            {
                relatieType = RelatieType.Belastingdienst;
                isActief = !relatie.Belastingdienst.IsVervallen;
            }
            else if (relatie.IsUwv)
            {
                relatieType = RelatieType.Uwv;
                isActief = !relatie.Uwv.IsVervallen;
            }
        }

        /// <summary>
        /// Returns a new Relatie, not added to any context, with the sub-record for the type
        /// created on it; AssOpdrachtgever also gets a non-private Klant. Kvk, Belastingdienst and
        /// Uwv throw NotSupportedException, and any other type, such as Iedere, returns a relation
        /// with no sub-record.
        /// </summary>
        public static Relatie CreateRelatie(RelatieType relatieType)
        {
            Relatie relatie = new Relatie();

            switch (relatieType)
            {
                case RelatieType.Klant:
                    relatie.CreateKlant(isParticulier: false);
                    break;
                case RelatieType.AssOpdrachtgever:
                    relatie.CreateKlant(isParticulier: false);
                    break;
                case RelatieType.Prospect:
                    relatie.CreateProspect();
                    break;
                case RelatieType.Leverancier:
                    relatie.CreateLeverancier();
                    break;
                case RelatieType.Adviseur:
                    relatie.CreateAdviseur();
                    break;
                case RelatieType.OverigeRelatie:
                    relatie.CreateOverigeRelatie();
                    break;
                case RelatieType.Kvk:
                    throw new NotSupportedException();
                case RelatieType.Belastingdienst:
                    throw new NotSupportedException();
                case RelatieType.Uwv:
                    throw new NotSupportedException();
            }

            return relatie;
        }

        /// <summary>
        /// Checks each added or modified Relatie and stops at the first failed rule by throwing. It
        /// reads pending changes only, so it has effect only before SaveChanges accepts them.
        /// </summary>
        public void ValidateSave()
        {
            var dbEntityEntryRelaties =
                dbContext.ChangeTracker.Entries().Where(
                    e => e.Entity is Relatie && (e.State == EntityState.Added || e.State == EntityState.Modified));

            foreach (var dbEntityEntry in dbEntityEntryRelaties)
            {
                Relatie relatie = (Relatie)dbEntityEntry.Entity;

                // Zoekcode is checked for new relations, whether flagged IsAdded or in the
                // tracker's Added state, and whenever its value changed.
                if (relatie.IsAdded || dbEntityEntry.State == EntityState.Added ||
                    dbContext.Entry(relatie).Property(p => p.Zoekcode).IsModified)
                {
                    ValidatieSaveZoekcode(relatie);
                }

                if (relatie.IsAdded || dbEntityEntry.State == EntityState.Added ||
                    dbContext.Entry(relatie).Property(p => p.PmOnlineCrmAccountId).IsModified)
                {
                    ValidatieSavePmOnlineCrmAccountId(relatie);
                }

                // The entity check applies only to existing relations whose EntiteitID changed,
                // because it compares against the original value.
                if (dbEntityEntry.State == EntityState.Modified &&
                    dbContext.Entry(relatie).Property(p => p.EntiteitID).IsModified)
                {
                    ValidatieSaveEntiteit(relatie);
                }
            }

            // Runs after the relation checks, on the same context.
            new KlantService(dbContext).ValidateSave();
        }

        /// <summary>
        /// Searches the database, not only tracked objects, for another relation with the same
        /// Zoekcode. The relation's own ID is excluded, so saving it again with its unchanged code
        /// passes.
        /// </summary>
        private void ValidatieSaveZoekcode(Relatie relatie)
        {
            if (dbContext.Relaties.Any(r => r.ID != relatie.ID && r.Zoekcode == relatie.Zoekcode))
            {
                throw new BRANODEX.ServiceException(string.Format("De opgegeven zoekcode {0} is al in gebruik.", relatie.Zoekcode));
            }
        }

        /// <summary>
        /// A relation without a CRM account ID passes. Otherwise Relaties.Local searches only
        /// relations loaded in this context, added ones included, for another with the same account
        /// ID.
        /// </summary>
        private void ValidatieSavePmOnlineCrmAccountId(Relatie relatie)
        {
            if (!relatie.PmOnlineCrmAccountId.HasValue)
            {
                return;
            }

            if (dbContext.Relaties.Local.Any(r => r.ID != relatie.ID && r.PmOnlineCrmAccountId == relatie.PmOnlineCrmAccountId))
            {
                throw new BRANODEX.ServiceException($@"De bij {relatie} opgegeven PM CRM account is al gekoppeld.

Het is niet toegestaan om een PM CRM account te koppelen aan meer dan één PM-Record relatie.");
            }
        }

        /// <summary>
        /// Only relations linked to a CRM account are checked. The change passes only when the old
        /// and new entity have the same PmOnlineLicenseeNumber: from licensee 'A' to 'A' passes, to
        /// 'B' throws. When both numbers are null they count as equal, and when there is no
        /// original entity the change always throws.
        /// </summary>
        private void ValidatieSaveEntiteit(Relatie relatie)
        {
            if (relatie.PmOnlineCrmAccountId.HasValue)
            {
                // OriginalValue holds the value as loaded, before the pending edit.
                int? originalEntiteitID = dbContext.Entry(relatie).Property(p => p.EntiteitID).OriginalValue;

                if (originalEntiteitID.HasValue)
                {
                    string originalLicenseeNumber =
                        dbContext.Entiteiten.SingleOrDefault(e => e.ID == originalEntiteitID)?.PmOnlineLicenseeNumber;
                    // A relation with no Entiteit gives null here, which equals only a null
                    // original number.
                    string licenseeNumber = relatie.Entiteit?.PmOnlineLicenseeNumber;

                    if (originalLicenseeNumber == licenseeNumber)
                    {
                        return;
                    }
                }

                throw new BRANODEX.ServiceException($@"De entiteit kan niet worden gewijzigd.

Het is niet toegestaan om de entiteit van een relatie te wijzigen als er een PM CRM account uit een andere PM Online omgeving gekoppeld is.

Verwijder eventueel eerst de betreffende koppeling onder Stamgegevens / Entiteiten - PM Online integratie of koppel daar dezelfde PM Online omgeving aan de gewenste entiteit.");
            }
        }

        /// <summary>
        /// Counts references to the relation in each listed table and throws with the total number
        /// of rows and the number of tables that have any; it returns normally when there are none.
        /// Example: 3 rows in tblContact and 1 in tblDocs give 4 references in 2 tables. tblDocs
        /// and tblVPB use Rel_id as their column.
        /// </summary>
        private void ValidateDelete(int relatieID)
        {
            int numberOfConnectingTables = 0;
            int numberOfConnections = 0;

            CheckRelations("Faktuurvoorstellen", "RelatieID", relatieID, ref numberOfConnectingTables, ref numberOfConnections);
            CheckRelations("tblAandachtspunten", "RelatieID", relatieID, ref numberOfConnectingTables, ref numberOfConnections);
            CheckRelations("tblAandelenkapitaal", "RelatieID", relatieID, ref numberOfConnectingTables, ref numberOfConnections);
            CheckRelations("tblContact", "RelatieID", relatieID, ref numberOfConnectingTables, ref numberOfConnections);
            CheckRelations("tblDagboeken", "RelatieID", relatieID, ref numberOfConnectingTables, ref numberOfConnections);
            CheckRelations("tblDocs", "Rel_id", relatieID, ref numberOfConnectingTables, ref numberOfConnections);
            CheckRelations("tblExportCalcKop", "RelatieID", relatieID, ref numberOfConnectingTables, ref numberOfConnections);
            CheckRelations("tblFakturenKop", "RelatieID", relatieID, ref numberOfConnectingTables, ref numberOfConnections);
            CheckRelations("tblFaktuurAfspraken", "RelatieID", relatieID, ref numberOfConnectingTables, ref numberOfConnections);
            CheckRelations("tblGeleideAccControle", "RelatieID", relatieID, ref numberOfConnectingTables, ref numberOfConnections);
            CheckRelations("tblGeleideJR", "RelatieID", relatieID, ref numberOfConnectingTables, ref numberOfConnections);
            CheckRelations("tblLeningen", "RelatieID", relatieID, ref numberOfConnectingTables, ref numberOfConnections);
            CheckRelations("tblOmzetKostprijsGroepen", "RelatieID", relatieID, ref numberOfConnectingTables, ref numberOfConnections);
            CheckRelations("tblPMReport", "RelatieID", relatieID, ref numberOfConnectingTables, ref numberOfConnections);
            CheckRelations("tblPMReportOnderdelen", "RelatieID", relatieID, ref numberOfConnectingTables, ref numberOfConnections);
            CheckRelations("tblPMReportSpecificaties", "RelatieID", relatieID, ref numberOfConnectingTables, ref numberOfConnections);
            CheckRelations("tblProgress", "RelatieID", relatieID, ref numberOfConnectingTables, ref numberOfConnections);
            CheckRelations("tblRelatieAdressen", "RelatieID", relatieID, ref numberOfConnectingTables, ref numberOfConnections);
            CheckRelations("tblRelatieContactpersonen", "RelatieID", relatieID, ref numberOfConnectingTables, ref numberOfConnections);
            CheckRelations("tblUrenPlanningPerDag", "RelatieID", relatieID, ref numberOfConnectingTables, ref numberOfConnections);
            CheckRelations("tblVennoten", "RelatieID", relatieID, ref numberOfConnectingTables, ref numberOfConnections);
            CheckRelations("tblVerzekeringen", "RelatieID", relatieID, ref numberOfConnectingTables, ref numberOfConnections);
            CheckRelations("tblVPB", "Rel_id", relatieID, ref numberOfConnectingTables, ref numberOfConnections);
            CheckRelations("tblXbrlRapportage", "RelatieID", relatieID, ref numberOfConnectingTables, ref numberOfConnections);

            if (numberOfConnectingTables > 0)
            {
                throw new BRANODEX.ServiceException(string.Format(@"
De klantgegevens kunnen niet verwijderd worden. 
Aan deze klant wordt {0} keer gerefereerd in {1} verschillende tabellen.",
                numberOfConnections, numberOfConnectingTables));
            }
        }

        /// <summary>
        /// Formats the table, column and ID into the SQL text. It changes the counters only when
        /// the count is above zero, so tableCount counts tables with references and recordCount
        /// adds up their rows.
        /// </summary>
        private void CheckRelations(string tableName, string columnName, int relatieID, ref int tableCount, ref int recordCount)
        {
            string getCountSql = string.Format("SELECT COUNT(*) FROM {0} WHERE {1} = {2}", tableName, columnName, relatieID);
            int count = this.dbContext.Database.SqlQuery<int>(getCountSql).SingleOrDefault();
            if (count > 0)
            {
                tableCount++;
                recordCount += count;
            }
        }
    }
}
