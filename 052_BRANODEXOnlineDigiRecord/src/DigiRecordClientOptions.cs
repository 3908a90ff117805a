/*
 * Plain settable holder for an API version and an access token string.
 */
namespace BRANODEX.Online.DigiRecord
{
    public class DigiRecordClientOptions
    {
        public string ApiVersion { get; set; }
        public string AccessToken { get; set; }
    }
}
