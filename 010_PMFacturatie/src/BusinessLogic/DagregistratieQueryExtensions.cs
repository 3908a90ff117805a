/*
 * Narrows a queryable of Dagregistratie records by optional criteria, for use in chains. Each
 * method returns the query unchanged when its first criterion is absent, so filters can be
 * combined in any order into one query. Range filters take a start and an optional end, and match
 * exactly when the end is missing. WhereFilter picks its condition from a Registratiestatus value,
 * partly depending on a setting.
 */
using System;
using System.Linq;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.BusinessLogic
{
    public static class DagregistratieQueryExtensions
    {
        public static IQueryable<Dagregistratie> WhereGroep(this IQueryable<Dagregistratie> query, int groepID)
        {
            // A groepID of 0 means no group filter; otherwise a record matches if its Werkcode or
            // its Artikel belongs to the group.
            if (groepID == 0) return query;
            return query.Where(d => d.Werkcode.WerkcodegroepID == groepID || d.Artikel.WerkcodegroepID == groepID);
        }

        public static IQueryable<Dagregistratie> WhereWerkcode(this IQueryable<Dagregistratie> query, string werkcodeID, string eindWerkcodeID)
        {
            if (werkcodeID == null) return query;
            // Without an end code only an exact match counts; with one, codes between both bounds
            // inclusive match by string comparison, so A10 to A20 includes A15.
            return query.Where(d => eindWerkcodeID == null && d.WerkcodeID == werkcodeID
                                 || d.WerkcodeID.CompareTo(werkcodeID) >= 0 && d.WerkcodeID.CompareTo(eindWerkcodeID) <= 0);
        }

        public static IQueryable<Dagregistratie> WhereJaar(this IQueryable<Dagregistratie> query, int? jaar, int? eindjaar)
        {
            if (!jaar.HasValue) return query;
            if (!eindjaar.HasValue) return query.Where(d => d.Jaarcode == jaar.Value);
            // Both bounds are inclusive: jaar 3 and eindjaar 5 match Jaarcode 3, 4 and 5.
            return query.Where(d => d.Jaarcode >= jaar.Value && d.Jaarcode <= eindjaar.Value);
        }

        public static IQueryable<Dagregistratie> WhereArtikel(this IQueryable<Dagregistratie> query, string artikelCode, string eindArtikelCode)
        {
            if (artikelCode == null) return query;
            // Same matching as WhereWerkcode, applied to Artikel.Code.
            return query.Where(d => eindArtikelCode == null && d.Artikel.Code == artikelCode ||
                                    d.Artikel.Code.CompareTo(artikelCode) >= 0 && d.Artikel.Code.CompareTo(eindArtikelCode) <= 0);
        }

        public static IQueryable<Dagregistratie> WhereFilter(this IQueryable<Dagregistratie> query, Registratiestatus status)
        {
            switch (status)
            {
                case Registratiestatus.Alles:
                    return query;
                case Registratiestatus.Aangeboden:
                    query = query.Where(d => d.AfspraakID == null);
                    // The setting is read each time the filter is built. Example: Aantal 10,
                    // AantalAfgeboekt 2, invoiced 9 leaves -1, which counts as offered only when
                    // the setting is on.
                    if (InstellingenHelperService.GetIsNegatiefSaldoFactureren())
                    {
                        // A registration without Facturaties sums to null in the query; the
                        // nullable cast and ?? 0 treat it as zero.
                        query = query.Where(d => d.Aantal != d.AantalAfgeboekt + ((decimal?)d.Facturaties.Sum(f => f.Aantal) ?? 0));
                    }
                    else
                    {
                        query = query.Where(d => d.Aantal > d.AantalAfgeboekt + ((decimal?)d.Facturaties.Sum(f => f.Aantal) ?? 0));
                    }
                    return query;
                case Registratiestatus.TeVeelAangeboden:
                    query = query.Where(d => d.AfspraakID == null);
                    if (InstellingenHelperService.GetIsNegatiefSaldoFactureren())
                    {
                        query = query.Where(d => d.Aantal == d.AantalAfgeboekt + ((decimal?)d.Facturaties.Sum(f => f.Aantal) ?? 0));
                    }
                    else 
                    {
                        query = query.Where(d => d.Aantal <= d.AantalAfgeboekt + ((decimal?)d.Facturaties.Sum(f => f.Aantal) ?? 0));
                    }
                    return query;
                case Registratiestatus.NietAfgeboekt:
                    return query.Where(d => d.AantalAfgeboekt == 0);
                case Registratiestatus.MaarGedeeltelijkAfgeboekt:
                    // Compares only against invoiced quantities, ignoring AantalAfgeboekt, and
                    // requires at least one Facturatie.
                    return query.Where(d => !d.AfspraakID.HasValue && d.Facturaties.Any() && d.Aantal > ((decimal?)d.Facturaties.Sum(f => f.Aantal) ?? 0));
                case Registratiestatus.WelAfgeboektEnKanMeerOok:
                    return query.Where(d => !d.AfspraakID.HasValue && d.Facturaties.Any() && d.Aantal < ((decimal?)d.Facturaties.Sum(f => f.Aantal) ?? 0));
            }
            // A status not handled above yields null, not the query.
            return null;
        }
    }
}
