/*
 * Status filter choices numbered 0 to 13. They are not interchangeable with Factuurstatus by cast:
 * Definitief (3) here would become Verzonden (3) there.
 */
namespace BRANODEX.Facturatie.Domain
{
    public enum FactuurstatusFilter
    {
        Preconcept = 0,
        Concept = 1,
        Factuur = 2,
        Definitief = 3,
        Verzonden = 4,
        Betaald = 5,
        Alles = 6,

        // Names the invoicing program uses for these values.
        PreConcept = Preconcept,
        Alle = Alles,
        ConceptEnDefinitief = 7,
        Openstaand = 8,
        NietBetaald = 9,
        Deelbetaling = 10,
        Oninbaar = 11,
        Teruggestort = 12,
        VerzondenEnBetaald = 13
    }
}
