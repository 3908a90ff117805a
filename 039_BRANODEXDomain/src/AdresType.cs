namespace BRANODEX.Domain
{
    /// <summary>
    /// The kind of a relation's address. Values start at 1, so zero names no address type.
    /// </summary>
    public enum AdresType
    {
        Vestiging = 1,
        Post = 2,
        Factuur = 3,
        Statutair = 4,
    }
}
