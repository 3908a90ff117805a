/*
 * Rebuilds an invoice's VAT lines from its invoice lines and its surcharge and discount lines,
 * keeping one BtwRegel per VAT percentage, and then recalculates the invoice's VAT total.
 * BerekenBtwRegels groups the Factuurregels by percentage and removes VAT lines whose percentage
 * no longer occurs. For each remaining percentage it adds that percentage's surcharges and
 * subtracts its discounts, then creates or updates the matching line. BerekenBtwBedrag closes the
 * run by summing each line's BtwBedrag, which this class never sets itself. Every intermediate
 * amount is rounded to two decimals, with midpoints rounded away from zero.
 */
namespace PM_Facturatie.BusinessLogic
{
	using System;
	using System.Collections.Generic;
	using System.Linq;

    using BRANODEX.Facturatie.Domain;












    internal class FactuurBtwService
    {
        /// <summary>
        /// Entry point; it expects the surcharge and discount lines to be current already, because
        /// their amounts are read here and not recomputed.
        /// </summary>
        public void BerekenBtwRegels(Factuur factuur)
        {
            if (factuur == null)
                throw new ArgumentNullException(nameof(factuur));

            // Reverse-charge invoices carry no VAT lines at all, so every existing line is removed
            // and the total is recalculated from the now empty lines.
            if (factuur.IsBtwVerlegd)
            {
                VerwijderBtwRegels(factuur);
                BerekenBtwBedrag(factuur);
                return;
            }

            // Keys are the distinct BtwPercentage values of the invoice lines. An invoice with no
            // lines gives an empty dictionary, which leads to every VAT line being removed.
            var bedragenPerBtwPercentage = BerekenBedragenPerBtwPercentage(factuur);
            // Stale percentages are removed before the loop, so the loop only has to add or update
            // lines.
            VerwijderOverigeBtwRegels(factuur, bedragenPerBtwPercentage.Keys);

            foreach (var bedragPerBtwPercentage in bedragenPerBtwPercentage)
            {
                var btwPercentage = bedragPerBtwPercentage.Key;
                var btwPercentageBedrag = bedragPerBtwPercentage.Value;
                var opslagBedrag = BerekenOpslagBedrag(factuur, btwPercentage);
                var kortingBedrag = BerekenKortingBedrag(factuur, btwPercentage);
                // Example: lines at 21 summing to 100.00, a 21 surcharge of 10.00 and a 21
                // discount of 5.00 give 105.00. The result is negative when discounts exceed the
                // base.
                var bedrag = BerekenBedrag(btwPercentageBedrag, opslagBedrag, kortingBedrag);

                // SingleOrDefault throws if two VAT lines share a percentage, so this code relies
                // on at most one line per percentage.
                var btwRegel = factuur.BtwRegels.SingleOrDefault(b => b.BtwPercentage == btwPercentage);
                if (btwRegel == null)
                {
                    btwRegel = new BtwRegel
                                   {
                                       Factuur = factuur, 
                                       BtwPercentage = btwPercentage
                                   };
                    factuur.BtwRegels.Add(btwRegel);
                }

                if (btwRegel.Bedrag != bedrag)
                    btwRegel.Bedrag = bedrag;
            }

            // Runs last so that the total reflects the lines just added, updated or removed.
            BerekenBtwBedrag(factuur);
        }

        public void BerekenBtwBedrag(Factuur factuur)
        {
            if (factuur == null)
                throw new ArgumentNullException(nameof(factuur));

            // Sums the per-line BtwBedrag values and rounds only the total, e.g. 10.505 + 2.10 =
            // 12.605, which becomes 12.61.
            var btwBedrag = Afgerond(factuur.BtwRegels.Sum(btwRegel => btwRegel.BtwBedrag));
            if (factuur.BtwBedrag != btwBedrag)
                factuur.BtwBedrag = btwBedrag;
        }

        
        private static IDictionary<decimal, decimal> BerekenBedragenPerBtwPercentage(Factuur factuur)
        {
            if (factuur == null)
                throw new ArgumentNullException(nameof(factuur));

            // Each group's sum is rounded on its own, before any surcharge or discount is applied.
            return factuur.Factuurregels.GroupBy(factuurregel => factuurregel.BtwPercentage)
                                        .ToDictionary(grouping => grouping.Key, grouping => Afgerond(grouping.Sum(factuurregel => factuurregel.Bedrag)));
        }

        private static decimal BerekenOpslagBedrag(Factuur factuur, decimal btwPercentage)
        {
            if (factuur == null)
                throw new ArgumentNullException(nameof(factuur));

            // Surcharge lines are matched to the VAT line by BtwPercentage alone, whatever their
            // BTW code is.
            return Afgerond(factuur.OpslagKortingRegels.Where(opslagKortingRegel => !opslagKortingRegel.IsKorting && opslagKortingRegel.BtwPercentage == btwPercentage)
                                                       .Sum(opslagKortingRegel => opslagKortingRegel.OpslagKortingBedrag));
        }

        private static decimal BerekenKortingBedrag(Factuur factuur, decimal btwPercentage)
        {
            if (factuur == null)
                throw new ArgumentNullException(nameof(factuur));

            return Afgerond(factuur.OpslagKortingRegels.Where(opslagKortingRegel => opslagKortingRegel.IsKorting && opslagKortingRegel.BtwPercentage == btwPercentage)
                                                       .Sum(opslagKortingRegel => opslagKortingRegel.OpslagKortingBedrag));
        }

        private static decimal BerekenBedrag(decimal btwPercentageBedrag, decimal opslagBedrag, decimal kortingBedrag)
        {
            return Afgerond(btwPercentageBedrag + opslagBedrag - kortingBedrag);
        }

        private static void VerwijderBtwRegels(Factuur factuur)
        {
            if (factuur == null)
                throw new ArgumentNullException(nameof(factuur));

            // ToArray takes a copy, so removing items does not change the collection that is being
            // enumerated.
            foreach (var btwRegel in factuur.BtwRegels.ToArray())
                factuur.BtwRegels.Remove(btwRegel);
        }

        private static void VerwijderOverigeBtwRegels(Factuur factuur, IEnumerable<decimal> btwPercentages)
        {
            if (factuur == null)
                throw new ArgumentNullException(nameof(factuur));
            if (btwPercentages == null)
                throw new ArgumentNullException(nameof(btwPercentages));

            // Contains scans the dictionary's key collection, and ToArray again prevents
            // modification during enumeration.
            foreach (var btwRegel in factuur.BtwRegels.Where(btwRegel => !btwPercentages.Contains(btwRegel.BtwPercentage))
                                                      .ToArray())
                factuur.BtwRegels.Remove(btwRegel);
        }

        private static decimal Afgerond(decimal bedrag)
        {
            // Example: 2.345 becomes 2.35 and -2.345 becomes -2.35.
            return Math.Round(bedrag, 2, MidpointRounding.AwayFromZero);
        }
    }
}
