namespace BRANODEX.Services
{
    /// <summary>
    /// The report components, numbered as the TenBehoeveVanID of a PmReportSpecificatie (10: the profit and loss
    /// account, whose rows hold the cost groups).
    /// </summary>
    public enum ComponentType : short
    {
        Kosten = 10
    }
}
