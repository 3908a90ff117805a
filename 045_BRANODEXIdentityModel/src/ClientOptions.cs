/*
 * Carries a client's id, secret and default scope as settable strings; any left unset stays null.
 */
namespace BRANODEX.IdentityModel
{
    public class ClientOptions
    {
        public string ClientId
        {
            get;
            set;
        }

        public string ClientSecret
        {
            get;
            set;
        }

        public string DefaultScope
        {
            get;
            set;
        }
    }
}
