namespace BRANODEX.Domain
{
    /// <summary>
    /// The kinds of relations the selection and management screens filter on.
    /// </summary>
    public enum RelatieType
    {
        Adviseur,
        AssOpdrachtgever,
        Belastingdienst,
        Iedere,
        KLANT_LEVERANCIER,
        KVK,
        Klant,
        Klanten,
        Kvk,
        Leverancier,
        Overheidsinstantie,
        Overheidsinstelling,
        Overig,
        OverigeRelatie,
        Particulieren,
        Prospect,
        Uwv
    }
}
