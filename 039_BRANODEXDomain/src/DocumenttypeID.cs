namespace BRANODEX.Domain
{
    /// <summary>
    /// The document types the code refers to by number (Documenttype rows); no code names one yet.
    /// </summary>
    public enum DocumenttypeID
    {

    }
}
