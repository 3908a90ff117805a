using System;
using System.Linq;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.BusinessLogic
{
    public class DagregistratieService
    {
        /// <summary>
        /// Context passed in by the caller and kept for the service's lifetime; every query below
        /// is built against it.
        /// </summary>
        private Entities dbContext;

        public DagregistratieService(Entities dbContext)
        {
            this.dbContext = dbContext;
        }

        /// <summary>
        /// Builds a deferred query that runs only when the caller enumerates it. Each filter is
        /// turned off by passing null, or 0 for the integer IDs.
        /// </summary>
        public IQueryable<Dagregistratie> GetDagregistraties(bool? isDirect, DateTime? startdatum, DateTime? einddatum, int? jaar, int? eindjaar,
            int relatieID, int entiteitID, int personeelslidID, string werkcodeID, string eindWerkcodeID, string artikelCode, string eindArtikelCode, int werkcodegroepID, int declarantID)
        {
            // Only rows without a BasisregistratieID are kept, and with isDirect true a row with
            // an Artikel counts as direct. Code ranges are inclusive, so werkcodeID "A10" to "A20"
            // keeps "A15". With no end code, only an exact match passes. Rows with an Artikel skip
            // the werkcode filter, and rows with a Werkcode skip the artikel filter.
            return dbContext.Dagregistraties
                .Where(d => d.BasisregistratieID == null)
                .Where(d => (isDirect == null || (isDirect == true && (d.Werkcode.IsDirect || d.Artikel != null)) || (isDirect == false && d.Werkcode.IsIndirect)))
                .Where(d => startdatum == null || d.Datum >= startdatum)
                .Where(d => einddatum == null || d.Datum <= einddatum)
                .WhereJaar(jaar, eindjaar)
                .Where(d => relatieID == 0 || d.RelatieID == relatieID)
                .Where(d => entiteitID == 0 || d.EntiteitID == entiteitID)
                .Where(d => personeelslidID == 0 || d.PersoonID == personeelslidID)
                .Where(d => d.Artikel != null || werkcodeID == null || (eindWerkcodeID == null && d.WerkcodeID == werkcodeID) || (d.WerkcodeID.CompareTo(werkcodeID) >= 0 && d.WerkcodeID.CompareTo(eindWerkcodeID) <= 0))
                .Where(d => d.Werkcode != null || artikelCode == null || (eindArtikelCode == null && d.Artikel.Code == artikelCode) || (d.Artikel.Code.CompareTo(artikelCode) >= 0 && d.Artikel.Code.CompareTo(eindArtikelCode) <= 0))
                .WhereGroep(werkcodegroepID)
                .Where(d => declarantID == 0 || d.Relatie.Klant.DeclarantID == declarantID);
        }
    }
}
