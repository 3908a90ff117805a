namespace BRANODEX.Domain.DataAnnotations
{
    /// <summary>
    /// How RequiredIf compares the other property with its target value.
    /// </summary>
    public enum Comparison
    {
        IsEqualTo,
        IsNotEqualTo
    }
}
