/*
 * Mutable settings for an API version and access token, with no validation.
 */
namespace BRANODEX.Online.Crm
{
    public class CrmClientOptions 
    {
        public string ApiVersion { get; set; }

        public string AccessToken { get; set; }
    }
}
