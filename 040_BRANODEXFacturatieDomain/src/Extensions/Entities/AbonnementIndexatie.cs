using System.Collections.Generic;

namespace BRANODEX.Facturatie.Domain.Extensions.Entities
{
    /// <summary>
    /// Links one subscription to the index amount chosen for each of its lines.
    /// </summary>
    public class AbonnementIndexatie
    {
        /// <summary>
        /// Het abonnement waarop deze indexatie wordt toegepast
        /// </summary>
        public Factuurafspraak Abonnement { get; private set; }

        /// <summary>
        /// De indexaties die op de abonnementsregels worden toegepast
        /// </summary>
        public Dictionary<Abonnementregel, decimal> RegelIndexaties { get; private set; }

        public AbonnementIndexatie(Factuurafspraak abonnement)
        {
            Abonnement = abonnement;
            // Keys use Abonnementregel's own equality, so adding the same line twice throws
            // ArgumentException.
            RegelIndexaties = new Dictionary<Abonnementregel, decimal>();
        }
    }
}
