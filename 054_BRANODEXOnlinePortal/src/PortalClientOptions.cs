/*
 * Settable API version and access token strings, with no validation.
 */
namespace BRANODEX.Online.Portal
{
    public class PortalClientOptions
    {
        public string ApiVersion { get; set; }

        public string AccessToken { get; set; }
    }
}
