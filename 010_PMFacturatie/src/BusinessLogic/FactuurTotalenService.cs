/*
 * Recomputes an invoice's stored amounts as a chain in which each step reads the field the
 * previous step wrote. That makes the call order in BerekenTotalen part of the contract. Every
 * amount is rounded to two decimals, away from zero, before it is stored. A field is assigned only
 * when the new value differs. Surcharge, discount and VAT lines are delegated to services created
 * once in the constructor; the surcharge/discount service shares the same context.
 */
using System;
using System.Linq;
using BRANODEX.Facturatie.Domain;

namespace PM_Facturatie.BusinessLogic
{
    internal sealed class FactuurTotalenService
    {
        readonly FactuurOpslagKortingRegelService _factuurOpslagKortingRegelService;
        readonly FactuurBtwService _factuurBtwService;

        public FactuurTotalenService(Entities dbContext)
        {
            if (dbContext == null) throw new ArgumentNullException("dbContext");

            _factuurOpslagKortingRegelService = new FactuurOpslagKortingRegelService(dbContext);
            _factuurBtwService = new FactuurBtwService();
        }

        public void BerekenTotalen(Factuur factuur)
        {
            if (factuur == null) throw new ArgumentNullException("factuur");

            // The chain runs Bedrag → Opslagbedrag → BedragNaOpslag → Kortingsbedrag →
            // BedragExBtw, then the line services. BerekenTotaalBedrag reads BtwBedrag, so it has
            // to come after the VAT lines step.
            BerekenBedrag(factuur);
            BerekenOpslagBedrag(factuur);
            BerekenBedragInclusiefOpslag(factuur);
            BerekenKortingBedrag(factuur);
            BerekenBedragExclusiefBtw(factuur);
            BerekenOpslagRegels(factuur);
            BerekenKortingRegels(factuur);
            BerekenBtwRegels(factuur);
            BerekenTotaalBedrag(factuur);
        }

        static void BerekenBedrag(Factuur factuur)
        {
            if (factuur == null) throw new ArgumentNullException("factuur");

            // The sum is taken over all invoice lines and then rounded. An invoice with no lines
            // gets Bedrag 0.
            var bedrag = Afgerond(factuur.Factuurregels.Sum(factuurregel => factuurregel.Bedrag));
            if (factuur.Bedrag != bedrag) factuur.Bedrag = bedrag;
        }

        static void BerekenOpslagBedrag(Factuur factuur)
        {
            if (factuur == null) throw new ArgumentNullException("factuur");

            // A zero percentage returns before assigning, so an Opslagbedrag stored earlier is
            // kept rather than reset to zero. BerekenKortingBedrag behaves the same way.
            if (factuur.Opslagpercentage == decimal.Zero) return;

            // Example: Bedrag 123.45 with 10% gives 12.345, which is stored as 12.35.
            decimal opslagbedrag = Afgerond(Percentage(factuur.Bedrag, factuur.Opslagpercentage));
            if (factuur.Opslagbedrag != opslagbedrag) factuur.Opslagbedrag = opslagbedrag;
        }

        static void BerekenBedragInclusiefOpslag(Factuur factuur)
        {
            if (factuur == null) throw new ArgumentNullException("factuur");

            decimal bedragnaopslag = Afgerond(factuur.Bedrag + factuur.Opslagbedrag);
            if (factuur.BedragNaOpslag != bedragnaopslag) factuur.BedragNaOpslag = bedragnaopslag;
        }

        static void BerekenKortingBedrag(Factuur factuur)
        {
            if (factuur == null) throw new ArgumentNullException("factuur");

            if (factuur.Kortingspercentage == decimal.Zero) return;

            // The discount is taken from the amount after surcharge. Example: 135.80 at 5% gives
            // 6.79.
            decimal kortingsbedrag = Afgerond(Percentage(factuur.BedragNaOpslag, factuur.Kortingspercentage));
            if (factuur.Kortingsbedrag != kortingsbedrag) factuur.Kortingsbedrag = kortingsbedrag;
        }

        static void BerekenBedragExclusiefBtw(Factuur factuur)
        {
            if (factuur == null) throw new ArgumentNullException("factuur");

            decimal bedragexbtw = Afgerond(factuur.BedragNaOpslag - factuur.Kortingsbedrag);
            if (factuur.BedragExBtw != bedragexbtw) factuur.BedragExBtw = bedragexbtw;
        }

        void BerekenOpslagRegels(Factuur factuur)
        {
            if (factuur == null) throw new ArgumentNullException("factuur");

            _factuurOpslagKortingRegelService.BerekenOpslagRegels(factuur);
        }

        void BerekenKortingRegels(Factuur factuur)
        {
            if (factuur == null) throw new ArgumentNullException("factuur");

            _factuurOpslagKortingRegelService.BerekenKortingRegels(factuur);
        }

        void BerekenBtwRegels(Factuur factuur)
        {
            if (factuur == null) throw new ArgumentNullException("factuur");

            _factuurBtwService.BerekenBtwRegels(factuur);
        }

        static void BerekenTotaalBedrag(Factuur factuur)
        {
            if (factuur == null) throw new ArgumentNullException("factuur");

            // The total is the amount excluding VAT plus whatever BtwBedrag holds after the VAT
            // lines step.
            decimal totaalbedrag = Afgerond(factuur.BedragExBtw + factuur.BtwBedrag);
            if (factuur.Totaalbedrag != totaalbedrag) factuur.Totaalbedrag = totaalbedrag;
        }

        static decimal Percentage(decimal bedrag, decimal percentage) => bedrag * PercentageFactor(percentage);
        static decimal PercentageFactor(decimal percentage) => percentage / 100;

        /// <summary>
        /// AwayFromZero rounds 0.125 to 0.13 and -0.125 to -0.13, where the default banker's
        /// rounding would give 0.12.
        /// </summary>
        static decimal Afgerond(decimal bedrag) => Math.Round(bedrag, 2, MidpointRounding.AwayFromZero);
    }
}
