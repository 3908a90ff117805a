using System;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// A period from a start date through an end date; either may be open.
    /// </summary>
    public class Periode
    {
        public Periode(DateTime? startdatum, DateTime? einddatum)
        {
            Startdatum = startdatum;
            Einddatum = einddatum;
        }

        public DateTime? Startdatum { get; }

        public DateTime? Einddatum { get; }

        /// <summary>
        /// The number of calendar months the period touches, both ends included: January 15
        /// through March 1 gives 3. An open end gives 0.
        /// </summary>
        public static int GetPeriodeInMaanden(DateTime? startdatum, DateTime? einddatum)
        {
            if (!startdatum.HasValue || !einddatum.HasValue)
                return 0;
            return (einddatum.Value.Year - startdatum.Value.Year) * 12 + einddatum.Value.Month - startdatum.Value.Month + 1;
        }

        /// <summary>
        /// "1-1-2024 t/m 31-3-2024", "vanaf 1-1-2024" or "t/m 31-3-2024" (short date of the current
        /// culture); null when both dates are open.
        /// </summary>
        public static string FormatPeriode(DateTime? startdatum, DateTime? einddatum)
        {
            if (startdatum.HasValue && einddatum.HasValue)
                return string.Format("{0:d} t/m {1:d}", startdatum.Value, einddatum.Value);
            if (startdatum.HasValue)
                return string.Format("vanaf {0:d}", startdatum.Value);
            if (einddatum.HasValue)
                return string.Format("t/m {0:d}", einddatum.Value);
            return null;
        }

        public override string ToString() => FormatPeriode(Startdatum, Einddatum);
    }
}
