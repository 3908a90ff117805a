/*
 * Relation search kinds numbered implicitly from Standaard at 0 to AlleVrijeVelden at 12, for
 * example KvkNummer at 7. Inserting a member shifts every later value.
 */
namespace BRANODEX.CompositeControls
{
    public enum RelatieZoeksoort
    {
        Standaard,
        Straat,
        Postcode,
        Plaats,
        Telefoon,
        Email,
        VrijVeld,
        KvkNummer,
        BtwNummer,
        RsinBsn,
        SbiCode,
        Klantgroep,
        AlleVrijeVelden,
    }
}
