namespace PM_Facturatie.BusinessLogic
{
    using System.Collections.Generic;
    using System.Linq;
    using BRANODEX.Facturatie.Domain;

    /// <summary>
    /// Extensies voor objecten van het type <see cref="IEnumerable{T}"/> (met <see cref="Factuur"/> als generieke type) die te gebruiken zijn voor business logica die met <see cref="Factuur"/> te maken heeft.
    /// </summary>
    public static class FactuurEnumerableExtensions
    {
        /// <summary>
        /// Filter collectie van <see cref="Factuur"/> op basis van <see cref="FactuurstatusFilter"/>.
        /// </summary>
        /// <param name="query">Een <see cref="IEnumerable{T}"/> met <see cref="Factuur"/> als generieke type.</param>
        /// <param name="status">De status waarop geselecteerd moet worden.</param>
        /// <param name="includePreConcept">Geeft aan of de pre-concept facturen ook tot het resultaat gerekend moeten worden. Standaardwaarde is <c>false</c>.</param>
        /// <returns>De gefilterde collectie van <see cref="Factuur"/>.</returns>
        public static IEnumerable<Factuur> WhereFilter(this IEnumerable<Factuur> query, FactuurstatusFilter? status, bool includePreConcept = false)
        {
            // Status 5 is pre-concept. It is left out first, so with includePreConcept false the
            // PreConcept filter below always gives an empty result.
            if (!includePreConcept)
                query = query.Where(factuur => factuur.FactuurstatusID != 5);

            if (status.HasValue)
            {
                switch (status.Value)
                {
                    case FactuurstatusFilter.PreConcept:
                        query = query.Where(factuur => factuur.FactuurstatusID == 5);
                        break;

                    case FactuurstatusFilter.Concept:
                        query = query.Where(factuur => factuur.FactuurstatusID == 1);
                        break;

                    case FactuurstatusFilter.NietBetaald:
                        // Not paid here means anything past concept, except the paid status 4
                        // (Factuurstatus.Betaald); a sent invoice (3) is still unpaid.
                        query = query.Where(factuur => factuur.FactuurstatusID != 5 && factuur.FactuurstatusID != 1 && factuur.FactuurstatusID != 4);
                        break;

                    case FactuurstatusFilter.Definitief:
                        query = query.Where(factuur => factuur.FactuurstatusID == 2);
                        break;

                    case FactuurstatusFilter.Betaald:
                        query = query.Where(factuur => factuur.FactuurstatusID == 3);
                        break;

                    case FactuurstatusFilter.Teruggestort:
                        query = query.Where(factuur => factuur.FactuurstatusID == 4);
                        break;

                    // An unknown filter value leaves only the pre-concept rule applied.
                    default:
                        break;
                }
            }

            return query;
        }
    }
}
