namespace BRANODEX.Facturatie.Domain.DataAnnotations
{
    /// <summary>
    /// Patterns of the invoicing validation attributes.
    /// </summary>
    public static class RegularExpressions
    {
        public const string Email = BRANODEX.Domain.DataAnnotations.RegularExpressions.Email;
        public const string Integer = @"^-?[0-9]+$";
    }
}
