/*
 * Reply holding the matching tokens, as an empty array when none match.
 */
namespace BRANODEX.IdentityModel.Storage
{
    public class GetAccessTokenResponseMessage : ResponseMessage
    {
        public AccessToken[] AccessTokens { get; set; }
    }
}
