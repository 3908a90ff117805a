/*
 * Request carrying one access token to insert or replace in storage.
 */
namespace BRANODEX.IdentityModel.Storage
{
    public class AddOrUpdateAccessTokenRequestMessage : RequestMessage
    {
        public AccessToken AccessToken { get; set; }
    }
}
