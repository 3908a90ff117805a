/*
 * Authority, client ID and scope that key AuthorizationAccessor's stored token.
 */
namespace BRANODEX.Online.DigiRecord
{
    internal class AuthorizationAccessorOptions
    {
        public string Authority { get; set; }

        public string ClientId { get; set; }

        public string Scope { get; set; }
    }
}
