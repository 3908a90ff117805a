namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// The name of a period unit, for the choice lists of agreements and subscriptions.
    /// </summary>
    public class PeriodeOmschrijving
    {
        public static readonly PeriodeOmschrijving[] PeriodeOmschrijvingen =
        {
            new PeriodeOmschrijving(PeriodeEenheid.Dag, "Dag"),
            new PeriodeOmschrijving(PeriodeEenheid.Week, "Week"),
            new PeriodeOmschrijving(PeriodeEenheid.Maand, "Maand"),
            new PeriodeOmschrijving(PeriodeEenheid.Kwartaal, "Kwartaal"),
            new PeriodeOmschrijving(PeriodeEenheid.Jaar, "Jaar")
        };

        /// <summary>
        /// Subscriptions are invoiced per month, quarter or year only.
        /// </summary>
        public static readonly PeriodeOmschrijving[] AboonementPeriodeOmschrijvingen =
        {
            PeriodeOmschrijvingen[2],
            PeriodeOmschrijvingen[3],
            PeriodeOmschrijvingen[4]
        };

        public PeriodeOmschrijving(PeriodeEenheid eenheid, string omschrijving)
        {
            ID = (int)eenheid;
            Omschrijving = omschrijving;
        }

        public int ID { get; }

        public string Omschrijving { get; }

        public override string ToString() => Omschrijving;
    }
}
