using System;
using System.Linq;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.BusinessLogic
{
    /// <summary>
    /// One invoice on the invoice analysis screen with the amounts it is compared by: the
    /// invoice amount excl. VAT, its basis (the invoiced registration lines) and the value of
    /// those registrations at their own unit price.
    /// </summary>
    public class FactuurView
    {
        public FactuurView(Factuur factuur, FactuurverschilFilter verschilFilter)
        {
            Factuur = factuur ?? throw new ArgumentNullException(nameof(factuur));
            var facturaties = factuur.Facturaties?.ToList() ?? new System.Collections.Generic.List<Facturatie>();
            BedragFacturaties = facturaties.Sum(f => f.Bedrag);
            BedragRegistraties = facturaties.Sum(f => f.Dagregistratie == null ? f.Bedrag : Math.Round(f.Aantal * f.Dagregistratie.Eenheidsprijs, 2, MidpointRounding.AwayFromZero));
            switch (verschilFilter)
            {
                case FactuurverschilFilter.FactuurMetRegistraties:
                    BedragVerschil = factuur.BedragExBtw - BedragRegistraties;
                    break;
                case FactuurverschilFilter.GrondslagMetRegistraties:
                    BedragVerschil = BedragFacturaties - BedragRegistraties;
                    break;
                default:
                    BedragVerschil = factuur.BedragExBtw - BedragFacturaties;
                    break;
            }
        }

        public Factuur Factuur { get; }
        public decimal BedragFacturaties { get; }
        public decimal BedragRegistraties { get; }

        /// <summary>
        /// Negative when less was invoiced than the compared amount, positive when more.
        /// </summary>
        public decimal BedragVerschil { get; }

        public bool HeeftStatus(FactuurverschilStatus status)
        {
            switch (status)
            {
                case FactuurverschilStatus.Afwijkend: return BedragVerschil != 0;
                case FactuurverschilStatus.Minder: return BedragVerschil < 0;
                case FactuurverschilStatus.Meer: return BedragVerschil > 0;
                case FactuurverschilStatus.Gelijk: return BedragVerschil == 0;
                default: return true;
            }
        }
    }
}
