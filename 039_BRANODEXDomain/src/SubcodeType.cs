namespace BRANODEX.Domain
{
    /// <summary>
    /// What a subcode (tblLeningenSubcode.iTBV) is for; Beide serves loans and participations.
    /// </summary>
    public enum SubcodeType
    {
        Lening = 1,
        Deelneming = 2,
        Beide = 3,
        Consolidatie = 4
    }
}
