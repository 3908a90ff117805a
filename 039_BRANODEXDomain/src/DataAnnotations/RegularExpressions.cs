namespace BRANODEX.Domain.DataAnnotations
{
    /// <summary>
    /// Patterns shared by the validation attributes and the screens that check input.
    /// </summary>
    public static class RegularExpressions
    {
        public const string Email = @"^[A-Za-z0-9._%+'-]+@[A-Za-z0-9.-]+\.[A-Za-z]{2,}$";
        public const string PostcodeNL = @"^[1-9][0-9]{3} ?[A-Za-z]{2}$";
        public const string KvkNummer = @"^[0-9]{8}$";
        public const string Url = @"^((https?|ftp)://)?[A-Za-z0-9-]+(\.[A-Za-z0-9-]+)*\.[A-Za-z]{2,}(:[0-9]+)?(/\S*)?$";
        public const string BtwNummer = @"^NL[0-9]{9}B[0-9]{2}$";
    }
}
