/*
 * Report states numbered 0 to 7. Each has two alias names sharing its value: an upper-case one and
 * a FactuurIs one. Because aliases share numbers, ToString on a value may return any of its names,
 * so the text need not match the name used in code. Parsing any alias still yields the same
 * number.
 */
using System.ComponentModel.DataAnnotations;

namespace BRANODEX.Facturatie.Domain
{
    public enum ReportState
    {
        Afspraakfactuur = 0,
        AfspraakExtraFactuur = 1,
        AfspraakPeriodiekeFactuur = 2,
        BtwVerlegd = 3,
        Conceptfactuur = 4,
        Creditfactuur = 5,
        Incasso = 6,
        LosseFactuur = 7,

        // Names the invoicing program uses for these values.
        AFSPRAAK = Afspraakfactuur,
        AFSPRAAK_EXTRA = AfspraakExtraFactuur,
        AFSPRAAK_PERIODIEK = AfspraakPeriodiekeFactuur,
        BTW_VERLEGD = BtwVerlegd,
        CONCEPT = Conceptfactuur,
        CREDIT = Creditfactuur,
        AUTOMATISCHE_INCASSO = Incasso,
        LOS = LosseFactuur,
        FactuurIsGekoppeldAanAfspraak = Afspraakfactuur,
        FactuurIsGekoppeldAanAfspraakEnIsExtraFactuur = AfspraakExtraFactuur,
        FactuurIsGekoppeldAanAfspraakEnIsPeriodiekeFactuur = AfspraakPeriodiekeFactuur,
        BtwIsVerlaagd = BtwVerlegd,
        FactuurIsOngefactureerd = Conceptfactuur,
        FactuurIsCreditfactuur = Creditfactuur,
        FactuurIsIncasso = Incasso,
        FactuurIsLosseFactuur = LosseFactuur
    }
}
