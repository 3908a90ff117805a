using System;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.BusinessLogic
{
    /// <summary>
    /// Rounds an amount by the rounding method of an agreement or invoice line.
    /// </summary>
    public class AfrondingsSerivce
    {
        public decimal Afronden(AfrondingsMethodes afrondingsMethode, decimal bedrag)
        {
            switch (afrondingsMethode)
            {
                case AfrondingsMethodes.heleEuros:
                    return Math.Round(bedrag, 0, MidpointRounding.AwayFromZero);
                case AfrondingsMethodes.heleEurosNaarBoven:
                    return Math.Ceiling(bedrag);
                case AfrondingsMethodes.afrondingOpVeelvoudVan5:
                    return Math.Ceiling(bedrag / 5m) * 5m;
                case AfrondingsMethodes.afrondingOpVeelvoudVan10:
                    return Math.Ceiling(bedrag / 10m) * 10m;
                case AfrondingsMethodes.afrondingOpVeelvoudVan25:
                    return Math.Ceiling(bedrag / 25m) * 25m;
                default:
                    return Math.Round(bedrag, 2, MidpointRounding.AwayFromZero);
            }
        }
    }
}
