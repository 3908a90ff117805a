namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// Values start at 1, so default(AbonnementFactuurtype), which is 0, matches no member.
    /// </summary>
    public enum AbonnementFactuurtype
    {
        /// <summary>
        /// Eenmalige factuur tegelijk met ontstaan factuur abonnement.
        /// </summary>
        Eenmalig = 1,

        /// <summary>
        /// Periodieke factuur.
        /// </summary>
        Periodiek = 2,

        /// <summary>
        /// Eenmalige en periodieke facturen tegelijk met ontstaan factuur abonnement. Totaal van dit factuurbedrag wordt door het aantal termijnen gedeeld.
        /// </summary>
        AllIn = 3,

        // Names the invoicing program uses for these values.
        EenmaligeAbonnementsfactuur = Eenmalig,
        Periode = Periodiek,
        AllInAbonnementsfactuur = AllIn,
        Enkelvoudig = 4,
        Opslakend = 5
    }
}
