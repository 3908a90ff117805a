/*
 * Count filter: a null or empty ClientId and a null Scope match any value.
 */
namespace BRANODEX.IdentityModel.Storage
{
    public class CountAccessTokenRequestMessage : RequestMessage
    {
        public string Authority { get; set; }

        public string ClientId { get; set; }

        public string Scope { get; set; }
    }
}
