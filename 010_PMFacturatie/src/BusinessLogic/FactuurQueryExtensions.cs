/*
 * Builds reusable query filters for invoices. The conditions are composed onto the IQueryable and
 * are not run until the caller enumerates. WhereFilter maps a status filter to FactuurstatusID
 * conditions. WhereIsAfspraakPeriodiekeFactuur keeps only invoices that have an appointment ID,
 * start date and end date.
 */
using System.Linq;
using System.Runtime.CompilerServices;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.BusinessLogic
{
    public static class FactuurQueryExtensions
    {
        public static IQueryable<Factuur> WhereFilter(this IQueryable<Factuur> query, FactuurstatusFilter? status, bool includePreConcept = false)
        {
            // Status 5 is excluded first by default. Because Where calls combine with AND, asking
            // for PreConcept without includePreConcept = true always yields an empty result.
            if (!includePreConcept) query = query.Where(factuur => factuur.FactuurstatusID != 5);

            if (status.HasValue) switch (status.Value)
            {
                case FactuurstatusFilter.PreConcept:
                    return query.Where(factuur => factuur.FactuurstatusID == 5);
                case FactuurstatusFilter.Concept:
                    return query.Where(factuur => factuur.FactuurstatusID == 1);
                case FactuurstatusFilter.Openstaand:
                    // Openstaand is defined by exclusion, so it covers statuses 2, 3 and 4 and any
                    // other ID that is neither 5 nor 1.
                    return query.Where(factuur => factuur.FactuurstatusID != 5 && factuur.FactuurstatusID != 1);
                case FactuurstatusFilter.Deelbetaling:
                    return query.Where(factuur => factuur.FactuurstatusID == 2);
                case FactuurstatusFilter.Betaald:
                    return query.Where(factuur => factuur.FactuurstatusID == 3);
                case FactuurstatusFilter.Oninbaar:
                    return query.Where(factuur => factuur.FactuurstatusID == 4);
            }

            // A null status, or an enum value with no case, returns the query with only the
            // optional status-5 exclusion applied.
            return query;
        }

        public static IQueryable<Factuur> WhereIsAfspraakPeriodiekeFactuur(this IQueryable<Factuur> query)
        {
            return query.Where(factuur => factuur.AfspraakID != null && factuur.AfspraakStartdatum != null && factuur.AfspraakEinddatum != null);
        }
    }
}
