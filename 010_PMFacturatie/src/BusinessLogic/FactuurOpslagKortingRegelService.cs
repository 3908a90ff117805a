/*
 * Splits the invoice's total surcharge and total discount over the VAT codes of its invoice lines.
 * It keeps at most one surcharge line and one discount line per BtwCodePlusPercentage in
 * OpslagKortingRegels. Each code's share is proportional to that code's line total divided by
 * factuur.Bedrag, and the last code takes whatever remains so that the shares add up exactly. New
 * lines get revenue and VAT accounts from RekeningService, while existing lines are updated in
 * place. Surcharge and discount lines are told apart by IsKorting, so each method only removes its
 * own kind. FactuurBtwService reads the amounts written here, so these methods need to run before
 * its VAT recalculation.
 */
namespace PM_Facturatie.BusinessLogic
{
	using System;
	using System.Collections.Generic;
	using System.Linq;
	using BRANODEX.Facturatie.Domain;

    internal sealed class FactuurOpslagKortingRegelService
    {
        /// <summary>
        /// Built from the same database context and used only when a new surcharge or discount line
        /// needs its accounts.
        /// </summary>
        private readonly RekeningService _rekeningService;

        public FactuurOpslagKortingRegelService(Entities dbContext)
        {
            if (dbContext == null)
                throw new ArgumentNullException(nameof(dbContext));

            _rekeningService = new RekeningService(dbContext);
        }

        public void BerekenOpslagRegels(Factuur factuur)
        {
            if (factuur == null)
                throw new ArgumentNullException(nameof(factuur));

            // A zero invoice amount would cause a division by zero in the share calculation, and a
            // zero surcharge needs no lines, so all surcharge lines are dropped and discount lines
            // are left alone.
            if (factuur.Bedrag == decimal.Zero || factuur.Opslagbedrag == decimal.Zero)
            {
                VerwijderOpslagRegels(factuur);
                return;
            }

            // Invoice lines without a BTW code are left out of the grouping, so no surcharge line
            // is made for them.
            var totaalBedragenPerBtwCode = BerekenTotaalBedragenPerBtwCode(factuur);
            // When no line has a code, the key set is empty, so every surcharge line is removed
            // and the loop below does nothing.
            VerwijderOverigeOpslagRegels(factuur, totaalBedragenPerBtwCode.Keys);

            #region Calculations like the cents differences due to rounding issues are not limited to total invoice margin anymore 

            // Running total of the shares already handed out, used to give the last code the
            // remainder.
            var sumOfOpslagBedrag = default(decimal);
            #endregion

            foreach (var totaalBedragPerBtw in totaalBedragenPerBtwCode)
            {
                var btwCodePlusPercentage = totaalBedragPerBtw.Key;

                // Example: Bedrag 300.00, code A at 100.00, code B (last) at 200.00 and a
                // surcharge of 10.00. A gets 100/300 × 10 = 3.333, rounded to 3.33, and B gets
                // 10.00 − 3.33 = 6.67. A single code gets the whole surcharge.
                var opslagKortingBedrag = !totaalBedragPerBtw.Key.Equals(totaalBedragenPerBtwCode.Last().Key) ? Afgerond(totaalBedragPerBtw.Value / factuur.Bedrag * factuur.Opslagbedrag) : Afgerond(factuur.Opslagbedrag - sumOfOpslagBedrag);
                sumOfOpslagBedrag += opslagKortingBedrag;

                // SingleOrDefault throws if two surcharge lines share a code. Matching relies on
                // BtwCodePlusPercentage equality.
                var opslagRegel = factuur.OpslagKortingRegels.SingleOrDefault(opslagKortingRegel => !opslagKortingRegel.IsKorting && opslagKortingRegel.BtwCodePlusPercentage.Equals(btwCodePlusPercentage));
                if (opslagRegel == null)
                {
                    // The customer's VAT type is only needed when a line is created, so Relatie
                    // and Klant are only read in that case.
                    var type = factuur.Relatie.Klant.BtwType;
                    var btwCode = btwCodePlusPercentage.BtwCode;
                    var opslagOmzetrekening = _rekeningService.GetOpslagOmzetrekening(type, btwCode);
                    var btwRekening = _rekeningService.GetBtwRekening(btwCode);

                    opslagRegel = new OpslagKortingRegel
                                      {
                                          Factuur = factuur, 
                                          IsKorting = false, 
                                          BtwCodePlusPercentage = btwCodePlusPercentage, 
                                          Omzetrekening = opslagOmzetrekening, 
                                          BtwRekening = btwRekening
                                      };
                    factuur.OpslagKortingRegels.Add(opslagRegel);
                }

                // The invoice-level percentage is copied onto every surcharge line; the amount
                // comes from the proportional split above.
                if (opslagRegel.OpslagKortingPercentage != factuur.Opslagpercentage)
                    opslagRegel.OpslagKortingPercentage = factuur.Opslagpercentage;

                if (opslagRegel.OpslagKortingBedrag != opslagKortingBedrag)
                    opslagRegel.OpslagKortingBedrag = opslagKortingBedrag;
            }
        }

        /// <summary>
        /// Mirrors BerekenOpslagRegels for discounts, using Kortingsbedrag and Kortingspercentage
        /// and only touching lines where IsKorting is true.
        /// </summary>
        public void BerekenKortingRegels(Factuur factuur)
        {
            if (factuur == null)
                throw new ArgumentNullException(nameof(factuur));

            // Same guard as for surcharges: a zero invoice amount or a zero discount removes only
            // the discount lines.
            if (factuur.Bedrag == decimal.Zero || factuur.Kortingsbedrag == decimal.Zero)
            {
                VerwijderKortingRegels(factuur);
                return;
            }

            var totaalBedragenPerBtwCode = BerekenTotaalBedragenPerBtwCode(factuur);
            VerwijderOverigeKortingRegels(factuur, totaalBedragenPerBtwCode.Keys);

            #region Calculations like the cents differences due to rounding issues are not limited to total invoice margin anymore 

            // Running total of discount shares; the last code takes the
            // remainder.
            var sumOfKortingBedrag = default(decimal);
            #endregion

            foreach (var totaalBedragPerBtw in totaalBedragenPerBtwCode)
            {
                var btwCodePlusPercentage = totaalBedragPerBtw.Key;

                // Example: Bedrag 90.00 split into three codes of 30.00 each, with a discount of
                // 10.00. The first two codes get 3.33 each and the last gets 10.00 − 6.66 = 3.34.
                var opslagKortingBedrag = !totaalBedragPerBtw.Key.Equals(totaalBedragenPerBtwCode.Last().Key) ? Afgerond(totaalBedragPerBtw.Value / factuur.Bedrag * factuur.Kortingsbedrag) : Afgerond(factuur.Kortingsbedrag - sumOfKortingBedrag);
                sumOfKortingBedrag += opslagKortingBedrag;

                // SingleOrDefault throws if two discount lines share a code.
                var kortingRegel = factuur.OpslagKortingRegels.SingleOrDefault(opslagKortingRegel => opslagKortingRegel.IsKorting && opslagKortingRegel.BtwCodePlusPercentage.Equals(btwCodePlusPercentage));
                if (kortingRegel == null)
                {
                    var type = factuur.Relatie.Klant.BtwType;
                    var btwCode = btwCodePlusPercentage.BtwCode;
                    var kortingOmzetrekening = _rekeningService.GetKortingOmzetrekening(type, btwCode);
                    var btwRekening = _rekeningService.GetBtwRekening(btwCode);

                    kortingRegel = new OpslagKortingRegel
                                       {
                                           Factuur = factuur, 
                                           IsKorting = true, 
                                           BtwCodePlusPercentage = btwCodePlusPercentage, 
                                           Omzetrekening = kortingOmzetrekening, 
                                           BtwRekening = btwRekening
                                       };
                    factuur.OpslagKortingRegels.Add(kortingRegel);
                }

                if (kortingRegel.OpslagKortingPercentage != factuur.Kortingspercentage)
                    kortingRegel.OpslagKortingPercentage = factuur.Kortingspercentage;

                if (kortingRegel.OpslagKortingBedrag != opslagKortingBedrag)
                    kortingRegel.OpslagKortingBedrag = opslagKortingBedrag;
            }
        }

        /// <summary>
        /// Groups are keyed by BtwCodePlusPercentage equality, and each group's total is rounded to
        /// two decimals before it is used as a weight.
        /// </summary>
        private static IDictionary<BtwCodePlusPercentage, decimal> BerekenTotaalBedragenPerBtwCode(Factuur factuur)
        {
            if (factuur == null)
                throw new ArgumentNullException(nameof(factuur));

            return factuur.Factuurregels.Where(factuurregel => factuurregel.BtwCodePlusPercentage != null)
                                        .GroupBy(factuurregel => factuurregel.BtwCodePlusPercentage)
                                        .ToDictionary(grouping => grouping.Key, grouping => Afgerond(grouping.Sum(factuurregel => factuurregel.Bedrag)));
        }

        private static void VerwijderOpslagRegels(Factuur factuur)
        {
            if (factuur == null)
                throw new ArgumentNullException(nameof(factuur));

            // ToArray copies the matches so that removing them does not alter the collection being
            // enumerated.
            foreach (var opslagRegel in factuur.OpslagKortingRegels.Where(opslagRegel => !opslagRegel.IsKorting)
                                                                   .ToArray())
                factuur.OpslagKortingRegels.Remove(opslagRegel);
        }

        private static void VerwijderOverigeOpslagRegels(Factuur factuur, IEnumerable<BtwCodePlusPercentage> btwCodesPlusPercentage)
        {
            if (factuur == null)
                throw new ArgumentNullException(nameof(factuur));
            if (btwCodesPlusPercentage == null)
                throw new ArgumentNullException(nameof(btwCodesPlusPercentage));

            // Only surcharge lines whose code no longer occurs on the invoice lines are removed.
            foreach (var opslagRegel in factuur.OpslagKortingRegels.Where(opslagKortingRegel => !opslagKortingRegel.IsKorting && !btwCodesPlusPercentage.Contains(opslagKortingRegel.BtwCodePlusPercentage))
                                                                   .ToArray())
                factuur.OpslagKortingRegels.Remove(opslagRegel);
        }

        private static void VerwijderKortingRegels(Factuur factuur)
        {
            if (factuur == null)
                throw new ArgumentNullException(nameof(factuur));

            foreach (var kortingRegel in factuur.OpslagKortingRegels.Where(opslagregel => opslagregel.IsKorting)
                                                                   .ToArray())
                factuur.OpslagKortingRegels.Remove(kortingRegel);
        }

        private static void VerwijderOverigeKortingRegels(Factuur factuur, IEnumerable<BtwCodePlusPercentage> btwCodesPlusPercentage)
        {
            if (factuur == null)
                throw new ArgumentNullException(nameof(factuur));
            if (btwCodesPlusPercentage == null)
                throw new ArgumentNullException(nameof(btwCodesPlusPercentage));

            // Only discount lines whose code no longer occurs on the invoice lines are removed.
            foreach (var kortingRegel in factuur.OpslagKortingRegels.Where(opslagKortingRegel => opslagKortingRegel.IsKorting && !btwCodesPlusPercentage.Contains(opslagKortingRegel.BtwCodePlusPercentage))
                                                                   .ToArray())
                factuur.OpslagKortingRegels.Remove(kortingRegel);
        }

        private static decimal Afgerond(decimal bedrag)
        {
            // Rounds to two decimals with midpoints away from zero, e.g. 3.335 becomes 3.34.
            return Math.Round(bedrag, 2, MidpointRounding.AwayFromZero);
        }
    }
}
