/*
 * Invoice kinds numbered 0 to 8. Normaal, Basis, Basisfactuur, Afspraak and Los alias the first
 * four, so zero, the default of an unset field, means Dagregistratiefactuur.
 */
namespace BRANODEX.Facturatie.Domain
{
    public enum Factuurtype
    {
        Dagregistratiefactuur = 0,
        AfspraakBasisfactuur = 1,
        Afspraakfactuur = 2,
        LosseFactuur = 3,

        // Names the invoicing program uses for these values.
        Normaal = Dagregistratiefactuur,
        Basis = AfspraakBasisfactuur,
        Basisfactuur = AfspraakBasisfactuur,
        Afspraak = Afspraakfactuur,
        Los = LosseFactuur,
        Abonnement = 4,
        BoekingPeriodiekefactuur = 5,
        Debet = 6,
        Factuurperiode = 7,
        Nota = 8
    }
}
