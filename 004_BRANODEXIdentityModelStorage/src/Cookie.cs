/*
 * Plain, settable cookie data. It is the concrete type an AddOrUpdateCookieRequestMessage carries
 * and the type CookieRepository builds with Map.
 */
namespace BRANODEX.IdentityModel.Storage
{
    public class Cookie : ICookie
    {
        public string Authority { get; set; }

        public string Name { get; set; }

        public string Value { get; set; }

        public string Path { get; set; }

        public bool IsHttpOnly { get; set; }

        public SameSiteKind SameSite { get; set; }

        public bool IsSecure { get; set; }

        public bool IsSession { get; set; }
    }
}
