namespace BRANODEX.Domain
{
    /// <summary>
    /// The part of the report a specification line or subcode is for.
    /// </summary>
    public enum TenBehoeveVan
    {
        Algemeen,
        AlgemeneToelichtingen,
        BalansPassiva,
        BalansTallano,
        Iva,
        Mva,
        Wenv,
        WenvWonen
    }
}
