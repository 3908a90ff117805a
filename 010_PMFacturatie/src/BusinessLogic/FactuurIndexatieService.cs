/*
 * Recalculates the unit prices and amounts of every invoice line and then has
 * FactuurTotalenService recompute the invoice totals. Indexeer works in one of two modes. When the
 * budgeted amount is the basis, the whole period amount goes to the first non-article line and the
 * other non-article lines get a zero price. Otherwise unit prices are raised by the article or
 * work-code indexation percentage. In both modes each line takes the invoice's rounding method,
 * and BerekenBedrag applies it before setting Bedrag to price times quantity.
 */
namespace PM_Facturatie.BusinessLogic
{
	using System;
	using BRANODEX.Facturatie.Domain;

    internal sealed class FactuurIndexatieService
    {
        private readonly FactuurTotalenService _factuurTotalenService;
        
        /// <summary>
        /// Set by Intialize. BerekenBedrag passes it on whenever a line has a non-zero rounding
        /// method.
        /// </summary>
        private AfrondingsSerivce AfrondingsService { get; set; }

        public FactuurIndexatieService(Entities dbContext)
        {
            if (dbContext == null)
                throw new ArgumentNullException(nameof(dbContext));

            _factuurTotalenService = new FactuurTotalenService(dbContext);
            // Must run before Indexeer, because BerekenBedrag uses AfrondingsService. Calling
            // Intialize again replaces that service with a new instance.
            Intialize();
        }

        public void Intialize()
        {
            AfrondingsService = new AfrondingsSerivce();
        }

        /// <summary>
        /// Both labels are set by the caller after construction. A null label or a zero percentage
        /// leaves the matching prices unindexed.
        /// </summary>
        public Indexatielabel ArtikelIndexatielabel { get; set; }

        public Indexatielabel WerkcodeIndexatielabel { get; set; }

        public void Indexeer(Factuur factuur, bool basisIsBegrootBedrag, decimal periodAmount = decimal.Zero)
        {
            if (factuur == null)
                throw new ArgumentNullException(nameof(factuur));
            
            // A zero or negative period amount is rejected in budget mode, since it would become
            // the first line's price.
            if (basisIsBegrootBedrag && periodAmount <= decimal.Zero)
                throw new ArgumentException("Als de basis voor de periode facturen het begrote bedrag is dan moet er een periodebedrag berekend kunnen worden");

            // Marks the first non-article line met in budget mode; article lines do not reset or
            // consume it.
            var isFirstline = true;
            
            foreach (var factuurregel in factuur.Factuurregels)
            {
                // Copied onto each line before BerekenBedrag reads it, which overwrites any method
                // the line had.
                factuurregel.AfrondingsMethode = factuur.AfrondingsMethode;
                if (basisIsBegrootBedrag)
                {
                    if (!factuurregel.IsArtikel)
                    {
                        if (isFirstline)
                        {
                            isFirstline = false;
                            // Quantity is forced to 1, so the line amount equals the period
                            // amount. For example, 1250.00 gives a Bedrag of 1250.00 unless the
                            // rounding method changes the price.
                            factuurregel.Eenheidsprijs = periodAmount;
                            factuurregel.Aantal = decimal.One;
                            BerekenBedrag(factuurregel, AfrondingsService);
                        }
                        else
                        {
                            // The price is zeroed and Bedrag is recalculated for these lines,
                            // so it becomes zero as well.
                            factuurregel.Eenheidsprijs = decimal.Zero;
                            BerekenBedrag(factuurregel, AfrondingsService);
                        }
                    }
                    else
                    {
                        // In budget mode article lines keep their price without indexation; only
                        // their amount is recomputed.
                        BerekenBedrag(factuurregel, AfrondingsService);
                    }
                }
                else
                {
                    if (factuurregel.IsArtikel)
                    {
                        // Article lines only use the article label, and all other lines only use
                        // the work-code label.
                        if ((ArtikelIndexatielabel != null) && (ArtikelIndexatielabel.Percentage != decimal.Zero))
                        {
                            IndexeerEenheidsprijs(factuurregel, ArtikelIndexatielabel.Percentage);
                        }
                    }
                    else if ((WerkcodeIndexatielabel != null) && (WerkcodeIndexatielabel.Percentage != decimal.Zero))
                    {
                        IndexeerEenheidsprijs(factuurregel, WerkcodeIndexatielabel.Percentage);
                    }

                    // Runs even when no indexation applied, so Bedrag always matches the current
                    // price and quantity.
                    BerekenBedrag(factuurregel, AfrondingsService);
                }
            }
            // Runs after all lines are updated, so the totals see the final line amounts.
            BerekenTotalen(factuur);
        }

        private static void IndexeerEenheidsprijs(Factuurregel factuurregel, decimal percentage)
        {
            if (factuurregel == null)
                throw new ArgumentNullException(nameof(factuurregel));

            var eenheidsprijs = Afgerond(Indexeer(factuurregel.Eenheidsprijs, percentage));
            if (factuurregel.Eenheidsprijs != eenheidsprijs)
                factuurregel.Eenheidsprijs = eenheidsprijs;
        }

        private static void BerekenBedrag(Factuurregel factuurregel, AfrondingsSerivce afrondingsService)
        {
            if (factuurregel == null)
                throw new ArgumentNullException(nameof(factuurregel));

            // A rounding method of 0 skips the extra price rounding, and the price then keeps its
            // two-decimal value.
            if (factuurregel.AfrondingsMethode != 0)
            {
                var afrondingseenheidsprijs = afrondingsService.Afronden(factuurregel.AfrondingsMethode, factuurregel.Eenheidsprijs);
                if (factuurregel.Eenheidsprijs != afrondingseenheidsprijs)
                    factuurregel.Eenheidsprijs = afrondingseenheidsprijs;
            }

            // Example: 12.345 × 3 = 37.035, which is rounded to 37.04.
            var bedrag = Afgerond(factuurregel.Eenheidsprijs * factuurregel.Aantal);
            if (factuurregel.Bedrag != bedrag)
                factuurregel.Bedrag = bedrag;
        }

        private void BerekenTotalen(Factuur factuur)
        {
            if (factuur == null)
                throw new ArgumentNullException(nameof(factuur));

            _factuurTotalenService.BerekenTotalen(factuur);
        }

        private static decimal Indexeer(decimal bedrag, decimal percentage)
        {
            return Afgerond(bedrag * IndexatieFactor(percentage));
        }

        private static decimal IndexatieFactor(decimal percentage)
        {
            // Example: 2.5 gives a factor of 1.025, which turns 100.00 into 102.50. A negative
            // percentage lowers the price.
            return decimal.One + (percentage / 100);
        }

        private static decimal Afgerond(decimal bedrag)
        {
            return Math.Round(bedrag, 2, MidpointRounding.AwayFromZero);
        }
    }
}
