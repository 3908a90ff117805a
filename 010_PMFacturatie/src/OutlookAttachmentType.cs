namespace PM_Facturatie
{
    /// <summary>
    /// The kind of an Outlook attachment, independent of the interop enum.
    /// </summary>
    public enum OutlookAttachmentType
    {
        ByValue,
        ByReference,
        EmbeddedItem,
        Ole
    }

    /// <summary>
    /// The role of an Outlook recipient, independent of the interop enum.
    /// </summary>
    public enum OutlookRecipientType
    {
        Originator,
        To,
        CarbonCopy,
        BlindCarbonCopy
    }
}
