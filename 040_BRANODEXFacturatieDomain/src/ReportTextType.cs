/*
 * Report text element kinds with explicit numbers 0 to 12. Standaard, the zero value, is what an
 * unset field holds, and reordering members keeps their values.
 */
namespace BRANODEX.Facturatie.Domain
{
    public enum ReportTextType
    {
        /// <summary>
        /// Geen type standaard.
        /// </summary>
        Standaard = 0,

        Relatiegroep = 1,

        Factuurgroep = 2,

        FactuurregelKop = 3,

        FactuurregelExpression = 4,

        FactuurtotaalKop = 5,

        FactuurtotaalExpression = 6,

        TekstRegel = 7,

        VariabeleFormule = 8,

        FactuurRegel = 9,

        FactuurTotaal = 10,

        Hoofdgroepering = 11,

        Klantgroepering = 12
    }
}
