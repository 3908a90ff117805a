namespace BRANODEX.Domain
{
    /// <summary>
    /// The kind of company a report is made for; the numbers are the BedrijfstypeIDs of the report
    /// specifications.
    /// </summary>
    public enum Bedrijfstype
    {
        AF = 1,
        WoningCorporatie = 4
    }
}
