using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    /// <summary>
    /// Values start at 0, so an unset value reads as Afspraakfactuur.
    /// </summary>
    public enum ReportState
    {
        Afspraakfactuur = 0,
        AfspraakExtraFactuur = 1,
        AfspraakPeriodiekeFactuur = 2,
        BtwVerlegd = 3,
        Conceptfactuur = 4,
        Creditfactuur = 5,
        Incasso = 6,
        LosseFactuur = 7
    }
}
