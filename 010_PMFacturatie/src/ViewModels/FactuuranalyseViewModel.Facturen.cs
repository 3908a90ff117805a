using System.Collections.Generic;
using System.Data.Entity;
using System.Linq;
using BRANODEX.Facturatie.Domain;
using PM_Facturatie.BusinessLogic;

namespace PM_Facturatie.ViewModels
{
    public partial class FactuuranalyseViewModel
    {
        /// <summary>
        /// Runs the search with the filters of the screen: period, relation, entity, declarant,
        /// agreement invoices, status and search text, then keeps the invoices whose difference
        /// fits the chosen difference status.
        /// </summary>
        private List<FactuurView> GetFacturen()
        {
            var query = DbContext.Facturen
                .Include(f => f.Relatie)
                .Include(f => f.Facturaties.Select(facturatie => facturatie.Dagregistratie))
                .WhereFilter(Status);

            if (FilterViewModel.Startdatum.HasValue)
            {
                var startdatum = FilterViewModel.Startdatum.Value;
                query = query.Where(f => f.Datum >= startdatum);
            }
            if (FilterViewModel.Einddatum.HasValue)
            {
                var einddatum = FilterViewModel.Einddatum.Value;
                query = query.Where(f => f.Datum <= einddatum);
            }
            var relatieId = FilterViewModel.RelatieId;
            if (relatieId > 0)
            {
                query = query.Where(f => f.RelatieID == relatieId);
            }
            var entiteitId = FilterViewModel.EntiteitId;
            if (entiteitId > 0)
            {
                query = query.Where(f => f.EntiteitID == entiteitId);
            }
            var declarantId = FilterViewModel.DeclarantId;
            if (declarantId > 0)
            {
                query = query.Where(f => f.Relatie.Klant.DeclarantID == declarantId);
            }
            if (FilterViewModel.IsAfspraakfactuur.HasValue)
            {
                var isAfspraakfactuur = FilterViewModel.IsAfspraakfactuur.Value;
                query = query.Where(f => f.AfspraakID.HasValue == isAfspraakfactuur);
            }
            if (!string.IsNullOrWhiteSpace(Zoektekst))
            {
                var zoektekst = Zoektekst.Trim();
                query = query.Where(f => f.Referentie.Contains(zoektekst) || f.Relatie.Naam.Contains(zoektekst));
            }

            return query
                .OrderByDescending(f => f.Datum)
                .ToList()
                .Select(f => new FactuurView(f, VerschilFilter))
                .Where(factuurView => factuurView.HeeftStatus(VerschilStatus))
                .ToList();
        }
    }
}
