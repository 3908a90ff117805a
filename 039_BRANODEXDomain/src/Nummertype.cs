namespace BRANODEX.Domain
{
    /// <summary>
    /// The kinds of numbers Nummerformaat has a mask for; BTW, KvK and LHNummer are other spellings of the same kinds.
    /// </summary>
    public enum Nummertype
    {
        Beconnummer,
        BSN,
        BtwNummer,
        BTW = BtwNummer,
        BtwIdentificatienummer,
        RSIN,
        KvkNummer,
        KvK = KvkNummer,
        LhNummer,
        LHNummer = LhNummer,
        Vestigingsnummer,
        AansluitnummerUwv
    }
}
