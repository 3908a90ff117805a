/*
 * Removal filter; an empty ClientId or null Scope widens the match to any value.
 */
namespace BRANODEX.IdentityModel.Storage
{
    public class RemoveAccessTokenRequestMessage : RequestMessage
    {
        public string Authority { get; set; }

        public string ClientId { get; set; }

        public string Scope { get; set; }
    }
}
