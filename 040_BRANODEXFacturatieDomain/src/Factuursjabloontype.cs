/*
 * Invoice template kinds numbered 0 to 8. Factuur aliases Standaard, and both
 * Abonnementfactuursjabloon and Abonnementsfactuur alias Abonnement, so 0 (Standaard) is the
 * default of an unset field.
 */
namespace BRANODEX.Facturatie.Domain
{
    public enum Factuursjabloontype
    {
        Standaard = 0,
        Afspraak = 1,
        Abonnement = 2,

        // Names the invoicing program uses for these values.
        Factuur = Standaard,
        Afspraakfactuursjabloon = Afspraak,
        Abonnementfactuursjabloon = Abonnement,
        Abonnementsfactuur = Abonnement,
        Periodiek = 3,
        Nota = 4,
        Dagenoverzicht = 5,
        Email = 6,
        InvorderingAbonnementEnLosseFacturen = 7,
        NietGecategoriseerd = 8
    }
}
