using System;

namespace BRANODEX.Facturatie.Domain.DataAnnotations
{
    public static class AbonnementregelEinddatumValidator 
    {
        /// <summary>
        /// A null end date counts as valid. Otherwise FacturatieStartdatum must have a value;
        /// when it or the subscription line is missing, the end date is reported as invalid.
        /// </summary>
        public static bool IsValid(Abonnementregel abonnementregel, DateTime? einddatum)
        {
            if (!einddatum.HasValue)
            {
                return true;
            }

            if (abonnementregel == null || !abonnementregel.FacturatieStartdatum.HasValue)
            {
                return false;
            }

            DateTime startDatum = abonnementregel.FacturatieStartdatum.Value;

            // This compares full DateTime values including the time. An end date equal to the
            // start date is rejected.
            if (einddatum <= startDatum)
            {
                return false;
            }

            // Einddatum moet laatste dag van de maand zijn
            if (einddatum.Value.Day != DateTime.DaysInMonth(einddatum.Value.Year, einddatum.Value.Month))
            {
                return false;
            }

            // Checked last, so the end date is already known to be a month end when the period
            // rule runs.
            if (!ValidateEinddatum(abonnementregel.Factuurafspraak, startDatum, einddatum.Value))
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// Returns true when the span from start to end is a whole number of billing intervals.
        /// </summary>
        private static bool ValidateEinddatum(Factuurafspraak afspraak, DateTime startdatum, DateTime einddatum)
        {
            // Getal dat bepaalt in hoeveel maanden het abonnement zich herhaalt 
            // Het abonnement kan bijv elke 3 maanden (getal is 3), of elk jaar (getal is 12).

            int interval = GetIntervalInMaanden(afspraak);

            int aantalMaanden = Periode.GetPeriodeInMaanden(startdatum, einddatum);


            // This applies only to yearly-rounded yearly subscriptions that cross into a later
            // year. There the interval is 12, so the end month must be December (12 % 12 == 0) and
            // the span must be at least 12 months.
            if (afspraak.PeriodeEenheid == PeriodeEenheid.Jaar
                && afspraak.PeriodeAantalEenheden == 1
                && afspraak.Abonnement_IsPeriodeJaarafronding
                    && einddatum.Year > startdatum.Year)
            {
                return (aantalMaanden >= interval && (einddatum.Month % interval) == 0);
            }

            return aantalMaanden % interval == 0;
        }

        /// <summary>
        /// Converts the period to months. For example, 2 quarters gives 6 and 1 year gives 12. An
        /// unit not listed here gives 0.
        /// </summary>
        private static int GetIntervalInMaanden(Factuurafspraak afspraak)
        {
            switch (afspraak.PeriodeEenheid)
            {
                case PeriodeEenheid.Maand:
                    return afspraak.PeriodeAantalEenheden;

                case PeriodeEenheid.Kwartaal:
                    return 3 * afspraak.PeriodeAantalEenheden;

                case PeriodeEenheid.Jaar:
                    return 12 * afspraak.PeriodeAantalEenheden;
            }

            return 0;
        }
    }
}
