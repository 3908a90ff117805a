/*
 * Date arithmetic for invoicing agreements that repeat every aantalEenheden days, weeks, months,
 * quarters or years. A period starts on a date and ends the day before the next period starts, so
 * BerekenDatumVolgendePeriode is the step the period calculations are built on. The counting and
 * matching methods walk period by period from the start date and count only periods that end on or
 * before the end date. Overloads taking a Factuurafspraak check that its dates and period settings
 * are present before delegating to the DateTime overloads. Validators throw
 * InvalidOperationException when no argument name is given and ArgumentException otherwise.
 */
namespace PM_Facturatie.BusinessLogic
{
    using BRANODEX.Facturatie.Domain;
    using System;

    internal class FactuurafspraakCalculatieService
    {
        /// <summary>
        /// Checks that the agreement has both dates, a defined unit and a count of at least 1
        /// before delegating; unlike BerekenAantalPerioden it does not check that the end date lies
        /// after the start date.
        /// </summary>
        public static bool IsFactuurafspraakEinddatumAansluitendOpPeriodeEinddatum(Factuurafspraak factuurafspraak)
        {
            if (factuurafspraak == null)
                throw new ArgumentNullException("factuurafspraak");

            var factuurafspraakStartdatum = EnsureValidStartdatum(factuurafspraak, "factuurafspraak");
            var factuurafspraakEinddatum = EnsureValidEinddatum(factuurafspraak, "factuurafspraak");

            var eenheid = EnsureValidEenheid(factuurafspraak.PeriodeEenheid);
            var aantalEenheden = EnsureValidAantalEenheden(factuurafspraak.PeriodeAantalEenheden);

            return IsFactuurafspraakEinddatumAansluitendOpPeriodeEinddatum(factuurafspraakStartdatum, factuurafspraakEinddatum, eenheid, aantalEenheden);
        }

        public static bool IsFactuurafspraakEinddatumAansluitendOpPeriodeEinddatum(DateTime factuurafspraakStartdatum, DateTime factuurafspraakEinddatum, PeriodeEenheid eenheid, int aantalEenheden)
        {
            // Times are dropped so a period end compares equal to an end date that carries a time
            // of day.
            factuurafspraakStartdatum = factuurafspraakStartdatum.Date;
            factuurafspraakEinddatum = factuurafspraakEinddatum.Date;

            eenheid = EnsureValidEenheid(eenheid);
            aantalEenheden = EnsureValidAantalEenheden(aantalEenheden);

            var periodeStartdatum = factuurafspraakStartdatum;
            var periodeEinddatum = BerekenPeriodeEinddatum(factuurafspraakStartdatum, eenheid, aantalEenheden);

            // Walks consecutive periods until one ends past the end date: 1 Jan to 31 Mar in
            // single months ends periods on 31 Jan, the last day of February and 31 Mar, so it
            // returns true, while an end date of 15 Mar falls inside a period and gives false.
            while (periodeEinddatum <= factuurafspraakEinddatum)
            {
                if (factuurafspraakEinddatum >= periodeStartdatum && factuurafspraakEinddatum <= periodeEinddatum)
                    if (periodeEinddatum == factuurafspraakEinddatum)
                        return true;

                // The next period starts the day after this one ends; with months in a non-leap
                // year, a start of 31 Jan gives a first period ending 27 Feb (AddMonths clamps to
                // 28 Feb) and later periods starting on the 28th.
                periodeStartdatum = periodeEinddatum.AddDays(1);
                periodeEinddatum = BerekenPeriodeEinddatum(periodeStartdatum, eenheid, aantalEenheden);
            }

            return false;
        }

        public static DateTime BerekenEinddatumPeriodiekeFacturen(DateTime startdatum, DateTime einddatum, PeriodeEenheid eenheid, int aantalEenheden)
        {
            startdatum = startdatum.Date;
            einddatum = einddatum.Date;

            EnsureValidDatumbereik(startdatum, einddatum);

            int aantalPerioden = BerekenAantalPerioden(startdatum, einddatum, eenheid, aantalEenheden);

            // No whole period fits, so the day before the start is returned as an empty range.
            if (aantalPerioden == 0)
                return startdatum.AddDays(-1);

            // Jumps from the start in one step over all whole periods: 1 Jan to 15 Apr in single
            // months counts 3 periods, 1 Jan plus 3 months is 1 Apr, and the result is 31 Mar.
            var datumVolgendePeriode = BerekenDatumVolgendePeriode(startdatum, eenheid, aantalPerioden * aantalEenheden);

            return datumVolgendePeriode.AddDays(-1);
        }

        public static int BerekenAantalPerioden(Factuurafspraak factuurafspraak)
        {
            if (factuurafspraak == null)
                throw new ArgumentNullException("factuurafspraak");

            var startdatum = EnsureValidStartdatum(factuurafspraak, "factuurafspraak");
            var einddatum = EnsureValidEinddatum(factuurafspraak, "factuurafspraak");

            // An end date equal to the start date is accepted; an earlier one throws.
            EnsureValidDatumbereik(factuurafspraak);

            return BerekenAantalPerioden(startdatum, einddatum, factuurafspraak.PeriodeEenheid, factuurafspraak.PeriodeAantalEenheden);
        }

        public static int BerekenAantalPerioden(DateTime startdatum, DateTime einddatum, PeriodeEenheid eenheid, int aantalEenheden)
        {
            var aantalPerioden = 0;
            var periodeStartdatum = startdatum.Date;
            var periodeEinddatum = BerekenPeriodeEinddatum(periodeStartdatum, eenheid, aantalEenheden);

            // Only periods that end on or before the end date count, so a trailing partial period
            // is dropped: 1 Jan to 31 Mar in months gives 3, 1 Jan to 30 Mar gives 2, and an end
            // date before the first period end gives 0.
            while (periodeEinddatum <= einddatum)
            {
                aantalPerioden++;
                periodeStartdatum = BerekenDatumVolgendePeriode(periodeStartdatum, eenheid, aantalEenheden);
                periodeEinddatum = BerekenPeriodeEinddatum(periodeStartdatum, eenheid, aantalEenheden);
            }

            return aantalPerioden;
        }

        public static DateTime BerekenPeriodeEinddatum(DateTime startdatum, PeriodeEenheid eenheid, int aantalEenheden)
        {
            EnsureValidEenheid(eenheid, "eenheid");
            EnsureValidAantalEenheden(aantalEenheden, "aantalEenheden");

            var einddatum = BerekenDatumVolgendePeriode(startdatum, eenheid, aantalEenheden);

            // The period end is inclusive: 1 Jan with 1 month gives 31 Jan.
            return einddatum.AddDays(-1);
        }

        public static DateTime BerekenDatumVolgendePeriode(DateTime datum, PeriodeEenheid eenheid, int aantalEenheden)
        {
            EnsureValidEenheid(eenheid, "eenheid");
            EnsureValidAantalEenheden(aantalEenheden, "aantalEenheden");

            // Weeks and quarters are converted to days and months; AddMonths and AddYears clamp to
            // the last valid day, so 31 Jan plus 1 month is the last day of February.
            switch (eenheid)
            {
                case PeriodeEenheid.Dagen:
                    return datum.AddDays(aantalEenheden);

                case PeriodeEenheid.Weken:
                    return datum.AddDays(aantalEenheden * 7);

                case PeriodeEenheid.Maanden:
                    return datum.AddMonths(aantalEenheden);

                case PeriodeEenheid.Kwartalen:
                    return datum.AddMonths(aantalEenheden * 3);

                case PeriodeEenheid.Jaren:
                    return datum.AddYears(aantalEenheden);

                default:
                    throw new ArgumentOutOfRangeException("eenheid");
            }
        }

        public static DateTime BerekenEinddatumMaand(int jaar, int maand)
        {
            // DaysInMonth accounts for leap years, so February in a leap year gives the 29th.
            return new DateTime(jaar, maand, DateTime.DaysInMonth(jaar, maand));
        }

        public static bool KanFacturerenEindeMaand(PeriodeEenheid eenheid, DateTime factuurdatum)
        {
            eenheid = EnsureValidEenheid(eenheid);

            // Month, quarter and year units may be invoiced at month end only when the invoice
            // date is the last day of its month; day and week units never.
            switch (eenheid)
            {
                case PeriodeEenheid.Dagen:
                case PeriodeEenheid.Weken:
                    return false;

                case PeriodeEenheid.Maanden:
                case PeriodeEenheid.Kwartalen:
                case PeriodeEenheid.Jaren:
                    return IsEindeMaand(factuurdatum);
            }

            return false;
        }

        public static bool IsEindeMaand(DateTime datum)
        {
            var eindeMaand = BerekenEinddatumMaand(datum.Year, datum.Month);

            // Compares date parts only, so any time on the last day counts.
            return datum.Date == eindeMaand;
        }

        private static PeriodeEenheid EnsureValidEenheid(PeriodeEenheid eenheid, string argumentName = null)
        {
            // Enum.IsDefined rejects values cast from integers that have no named member.
            if (Enum.IsDefined(typeof(PeriodeEenheid), eenheid))
                return eenheid;

            var message = string.Format("{0} is geen geldige Periode Eenheid", eenheid);

            // Without an argument name the bad value is reported as invalid state rather than as a
            // bad argument.
            if (string.IsNullOrEmpty(argumentName))
                throw new InvalidOperationException(message);
            else
                throw new ArgumentException(message, argumentName);
        }

        private static int EnsureValidAantalEenheden(int aantalEenheden, string argumentName = null)
        {
            // Counts below 1 are rejected; a count of zero would never move the period loops
            // forward.
            if (aantalEenheden < 1)
                if (string.IsNullOrEmpty(argumentName))
                    throw new InvalidOperationException("Aantal eenheden mag niet minder dan 1 zijn");
                else
                    throw new ArgumentException("Aantal eenheden mag niet minder dan 1 zijn", argumentName);

            return aantalEenheden;
        }

        private static DateTime EnsureValidStartdatum(Factuurafspraak factuurafspraak, string argumentName = null)
        {
            if (factuurafspraak == null)
                throw new ArgumentNullException("factuurafspraak");

            // A missing start date throws; the argument name only selects the exception type.
            if (!factuurafspraak.Startdatum.HasValue)
                if (string.IsNullOrEmpty(argumentName))
                    throw new InvalidOperationException("Factuurafspraak heeft geen startdatum");
                else
                    throw new ArgumentException("Factuurafspraak heeft geen startdatum");

            // The time of day is dropped.
            return factuurafspraak.Startdatum.Value.Date;
        }

        private static DateTime EnsureValidEinddatum(Factuurafspraak factuurafspraak, string argumentName = null)
        {
            if (factuurafspraak == null)
                throw new ArgumentNullException("factuurafspraak");

            if (!factuurafspraak.Einddatum.HasValue)
                if (string.IsNullOrEmpty(argumentName))
                    throw new InvalidOperationException("Factuurafspraak heeft geen einddatum");
                else
                    throw new ArgumentException("Factuurafspraak heeft geen einddatum");

            return factuurafspraak.Einddatum.Value.Date;
        }

        private static void EnsureValidDatumbereik(Factuurafspraak factuurafspraak, string argumentName = null)
        {
            if (factuurafspraak == null)
                throw new ArgumentNullException("factuurafspraak");

            var startdatum = EnsureValidStartdatum(factuurafspraak, "factuurafspraak");
            var einddatum = EnsureValidEinddatum(factuurafspraak, "factuurafspraak");

            // Equal start and end dates pass.
            if (einddatum < startdatum)
                if (string.IsNullOrEmpty(argumentName))
                    throw new InvalidOperationException("Einddatum van de factuurafspraak dient een datum te zijn na de startdatum van de factuurafspraak");
                else
                    throw new ArgumentException("Einddatum van de factuurafspraak dient een datum te zijn na de startdatum van de factuurafspraak");
        }

        private static void EnsureValidDatumbereik(DateTime startdatum, DateTime einddatum, string argumentName = null)
        {
            if (einddatum < startdatum)
                if (string.IsNullOrEmpty(argumentName))
                    throw new InvalidOperationException("Einddatum dient een datum te zijn na de startdatum");
                else
                    throw new ArgumentException("Einddatum dient een datum te zijn na de startdatum");
        }
    }
}
