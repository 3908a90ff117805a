/*
 * Client id, secret and default scope, kept as plain settable strings that nothing here validates.
 */
namespace BRANODEX.IdentityModel
{
    public class AuthorizationClientOptions
    {
        public string ClientId { get; set; }
        
        public string ClientSecret { get; set; }
        
        public string DefaultScope { get; set; }
    }
}
