/*
 * Builds display metadata for report specification rows that sit in the Entity Framework context's
 * local cache. The constructor loads lookup data first: the subcode links into the context,
 * optionally the template rows, the relation's ledger accounts with three subcode levels through
 * raw SQL, and the subcode descriptions. GetChildren filters cached rows under a parent and hands
 * them to LoadMetadata, which fills each row once and derives its description through
 * GetOmschrijving. Both read only PmReportSpecificaties.Local, so rows must already be loaded into
 * the context before these calls.
 */
using BRANODEX.Configuration;
using BRANODEX.Domain;
using System;
using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using System.Windows;
using System.Data;

namespace BRANODEX.Services
{
    public class PmReportService
    {
        /// <summary>
        /// Target for the raw SQL below; EF maps the column aliases Omschrijving and Subcode onto
        /// these properties by name.
        /// </summary>
        private class OmschrijvingSubcodeView
        {
            public string Omschrijving { get; set; }
            public string Subcode { get; set; }
        }

        private Entities dbContext;
        /// <summary>
        /// Stays null when the constructor is told templates are not needed; LoadMetadata then
        /// skips template basis and titles.
        /// </summary>
        private List<PmReportSpecificatie> SjabloonPmReportSpecificaties { get; set; }
        /// <summary>
        /// Stays null when no relation is given or the query finds no rows, never an empty list;
        /// LoadMetadata checks for null.
        /// </summary>
        private List<Grootboekrekening> KlantGrootboekrekeningen { get; set; }
        /// <summary>
        /// Null when the description query returns nothing; GetOmschrijving then skips the subcode
        /// description step.
        /// </summary>
        private List<OmschrijvingSubcodeView> OmschrijvingenSubcodes { get; set; }

        public PmReportService(Entities dbContext, int? relatieID, bool isSjabloonPmReportSpecificatiesNodig = true)
        {
            this.dbContext = dbContext;
            // Loads only when the local cache is empty, so building several services on one
            // context queries once; later lookups read Local only.
            if (this.dbContext.PmReportSpecificatieSubcodes.Local.Count == 0)
            {
                this.dbContext.PmReportSpecificatieSubcodes.Load();
            }

            string sql;
            if (isSjabloonPmReportSpecificatiesNodig)
            {
                // A separate, disposed context keeps the template rows out of dbContext.Local,
                // where GetChildren and LoadMetadata would otherwise pick them up as ordinary
                // rows.
                using (var dbContext2 = Entities.CreateDbContext(ConfigService.Current.SqlConnectionString))
                {
                    SjabloonPmReportSpecificaties = dbContext2.PmReportSpecificaties.Where(p => p.SjabloonID == 1 && p.RelatieID == null).ToList();
                }
            }

            if (relatieID != null)
            {
                //PM9.3.3: De subcodes ophalen die gratis in PM client te zien zijn
                sql = @"
SELECT bb_accountscheme.JournalCode AS Nummer, bb_accountscheme.Description AS Omschrijving, bb_bridge.BridgeCode AS Subcode1, a.Parent As Subcode2, b.Parent As Subcode3  
FROM ((bb_bridge INNER JOIN bb_accountscheme ON bb_bridge.CompanyID = bb_accountscheme.CompanyID AND bb_bridge.JournalCode = bb_accountscheme.JournalCode)
INNER JOIN bb_bridgescheme a ON bb_bridge.BridgeCode = a.BridgeCode) 
INNER JOIN bb_bridgescheme b ON a.Parent = b.BridgeCode
WHERE bb_bridge.CompanyID = {0}
AND bb_accountscheme.LanguageID = 'NL' AND a.LanguageID = bb_accountscheme.LanguageID AND b.LanguageID = bb_accountscheme.LanguageID";
                // The relation id fills the {0} placeholder and is matched against CompanyID in
                // both bridge and account tables.
                sql = string.Format(sql, (int)relatieID);
                var grootboekrekeningen = this.dbContext.Database.SqlQuery<Grootboekrekening>(sql);
                // Only a non-empty result is copied into a list, so an empty result leaves
                // KlantGrootboekrekeningen null.
                if (grootboekrekeningen != null && grootboekrekeningen.Count() > 0)
                {
                    KlantGrootboekrekeningen = grootboekrekeningen.Select(g => new Grootboekrekening()
                    {
                        Nummer = g.Nummer,
                        Omschrijving = g.Omschrijving,
                        Subcode1 = g.Subcode1,
                        Subcode2 = g.Subcode2,
                        Subcode3 = g.Subcode3
                    }).ToList();
                }
            }

            // Descriptions for every subcode, used later when a row has exactly one subcode.
            sql = "SELECT Description AS Omschrijving, BridgeCode as Subcode FROM bb_bridgescheme WHERE LanguageID='nl'";
            var omschrijvingenSubcodes = this.dbContext.Database.SqlQuery<OmschrijvingSubcodeView>(sql);
            if (omschrijvingenSubcodes != null && omschrijvingenSubcodes.Count() > 0)
            {
                OmschrijvingenSubcodes = omschrijvingenSubcodes.Select(o => new OmschrijvingSubcodeView()
                {
                    Omschrijving = o.Omschrijving,
                    Subcode = o.Subcode
                }).ToList();
            }
        }

        /// <summary>
        /// A row counts as a child when either Parent or Parent2 equals the parent's
        /// (TenBehoeveVanID, SubID), so one row can appear under two parents. The row must list
        /// bedrijfstypeID; when isAvailableInPmReport is true it must also be available in the
        /// report, unless the type is AF. Results are ordered by TenBehoeveVanID, then VolgordeID.
        /// </summary>
        public List<PmReportSpecificatie> GetChildren(PmReportSpecificatie parent, int bedrijfstypeID, bool isAvailableInPmReport)
        {
            var pmReportSpecificaties = dbContext.PmReportSpecificaties.Local.Where(c => (
                    (c.Parent.Item1 == parent.TenBehoeveVanID && c.Parent.Item2 == parent.SubID) ||
                    (c.Parent2.Item1 == parent.TenBehoeveVanID && c.Parent2.Item2 == parent.SubID)
                ) &&
                c.BedrijfstypeIDs.Contains(bedrijfstypeID) &&
                (!isAvailableInPmReport || bedrijfstypeID == (int)Bedrijfstype.AF || c.IsAvailableInPmReport)
            ).OrderBy(c => c.TenBehoeveVanID).ThenBy(c => c.VolgordeID).ToList();

            // Metadata is filled before returning, so callers get rows with descriptions already
            // set.
            LoadMetadata(pmReportSpecificaties);

            return pmReportSpecificaties;
        }

        /// <summary>
        /// Fills derived fields on each row that has not been processed yet; it can also be called
        /// directly on rows not obtained through GetChildren.
        /// </summary>
        public void LoadMetadata(List<PmReportSpecificatie> pmReportSpecificaties)
        {
            foreach (var p in pmReportSpecificaties)
            {
                // Rows already marked are skipped, so repeated calls do no work; use
                // ReloadOmschrijving to refresh only the description.
                if (!p.IsMetaDataLoaded)
                {
                    // Checked against the whole local cache with both parent slots, ignoring the
                    // type and availability filters, so it can be true even when GetChildren
                    // returns nothing for a given type.
                    p.HasPmReportSpecificatiesOriginally = dbContext.PmReportSpecificaties.Local.Any(h =>
                       ((h.Parent.Item1 == p.TenBehoeveVanID) && (h.Parent.Item2 == p.SubID)) ||
                       ((h.Parent2.Item1 == p.TenBehoeveVanID) && (h.Parent2.Item2 == p.SubID)));

                    // Null when no link exists for the row's (TenBehoeveVanID, SubID).
                    p.PmReportSpecificatieSubcode = dbContext.PmReportSpecificatieSubcodes.Local.FirstOrDefault(s => (int?)s.TenBehoeveVanID == p.TenBehoeveVanID && s.SubID == p.SubID);

                    //PM9.2.5: Subcodes van RelatieID zoeken en toon tot 20 grootboekrekeningen
                    if (p.RelatieID != null)
                    {
                        //Subcodes gebruikt door relatie
                        if (p.Subcodes.Count() > 0 && KlantGrootboekrekeningen != null)
                        {
                            // An account matches when any of its three subcode levels is among the
                            // row's subcodes; the first 20 in list order are kept, and with no
                            // match the row's existing list is left unchanged.
                            var grootboekrekeningen = KlantGrootboekrekeningen.Where(g => p.Subcodes.Contains(g.Subcode1) || p.Subcodes.Contains(g.Subcode2) || p.Subcodes.Contains(g.Subcode3)).Take(20).ToList();
                            if (grootboekrekeningen.Count() > 0)
                            {
                                p.Grootboekrekeningen = grootboekrekeningen;
                            }
                        }

                        //Grondslag
                        //PM9.2.6: Grondslag die op het sjabloon staat gebruiken als een rij geen eigen grondslag heeft bij klant/prospect
                        if (p.HasGrondslag && SjabloonPmReportSpecificaties != null)
                        {
                            // The template row is found by the same (TenBehoeveVanID, SubID) pair.
                            var sjabloonPmReportSpecificatie = SjabloonPmReportSpecificaties.FirstOrDefault(t => t.TenBehoeveVanID == p.TenBehoeveVanID && t.SubID == p.SubID);
                            if (sjabloonPmReportSpecificatie != null)
                            {
                                p.GrondslagCommercieelSjabloon = sjabloonPmReportSpecificatie.GrondslagCommercieel;
                                p.GrondslagFiscaalSjabloon = sjabloonPmReportSpecificatie.GrondslagFiscaal;
                                //PM9.2.8: Titel op het sjabloon gebruiken als een rij geen eigen titel heeft bij prospect
                                if (p.HasTitel)
                                {
                                    p.TitelSjabloon = sjabloonPmReportSpecificatie.Titel;
                                }
                            }
                        }
                    }

                    // Computed last because GetOmschrijving reads TitelSjabloon, which is set just
                    // above.
                    p.Omschrijving = GetOmschrijving(p);

                    p.IsMetaDataLoaded = true;
                }
            }
        }

        //PM12
        public void ReloadOmschrijving(PmReportSpecificatie p)
        {
            // Ignores IsMetaDataLoaded and recomputes only the description, using the template
            // title and other values already loaded.
            p.Omschrijving = GetOmschrijving(p);
        }

        /// <summary>
        /// The first rule that yields text wins: own title, then template title (only when
        /// HasTitel), default when the row opts out of subcode descriptions, omzetgroep name for a
        /// relation's Kosten rows, single-subcode description, and finally the default.
        /// </summary>
        private string GetOmschrijving(PmReportSpecificatie p)
        {
            //PM9.2.9: Eigen titel of titel sjabloon gebruiken als een rij geen titel met vraagteken als prefix heeft
            if (p.HasTitel)
            {
                if (!string.IsNullOrEmpty(p.Titel))
                {
                    return p.Titel;
                }
                else if (!string.IsNullOrEmpty(p.TitelSjabloon))
                {
                    return p.TitelSjabloon;
                }
            }

            //PM9.2.10: Standaard omschrijving gebruiken als een rij geen omschrijving van subcode moet hebben
            if (p.IsNotOmschrijvingFromSubcodes)
            {
                return p.OmschrijvingDefault;
            }

            //PM9.2.11: Specifieke omschrijving geven bij eigen kosten en vrij aantal keer voorkomend onder kosten gewogen mbv Omzetgroepen
            if (p.RelatieID != null && p.TenBehoeveVanID == (short)ComponentType.Kosten)
            {
                // SubID 24 to 34 maps to groups 0 to 10 with IsKostprijs false, and 39 to 49 to
                // groups 0 to 10 with IsKostprijs true; for example SubID 41 gives group 2 with
                // IsKostprijs true. Other SubIDs fall through.
                if ((p.SubID >= 24 && p.SubID <= 34) || (p.SubID >= 39 && p.SubID <= 49))
                {
                    var subID = (p.SubID >= 24 && p.SubID <= 34) ? p.SubID - 24 : p.SubID - 39;
                    var isKostprijs = (p.SubID >= 24 && p.SubID <= 34) ? false : true;

                    // Searches only Omzetgroepen already in the local cache; an unloaded or
                    // unnamed group falls through to the next rule.
                    var omzetgroep = dbContext.Omzetgroepen.Local.FirstOrDefault(o => o.RelatieID == p.RelatieID && o.OmzetgroepSubcodeGroepID == subID && o.IsKostprijs == isKostprijs);
                    if (omzetgroep != null && !string.IsNullOrEmpty(omzetgroep.Naam))
                    {
                        return omzetgroep.Naam;
                    }
                }
            }

            //PM9.2.12: Omschrijving van subcode ophalen als een rij deze omschrijving moet gebruiken
            if (p.Subcodes.Count() == 1 && OmschrijvingenSubcodes != null)
            {
                // Used only when the row has exactly one subcode, matched by exact string
                // equality.
                var omschrijvingSubcode = OmschrijvingenSubcodes.FirstOrDefault(o => o.Subcode == p.Subcodes.First());
                if (omschrijvingSubcode != null && !string.IsNullOrEmpty(omschrijvingSubcode.Omschrijving))
                {
                    return omschrijvingSubcode.Omschrijving;
                }
            }

            //PM9.2.13: Standaard omschrijving gebruiken als geen eigen titel of titel sjabloon op rij aanwezig is
            return p.OmschrijvingDefault;
        }
    }
}
