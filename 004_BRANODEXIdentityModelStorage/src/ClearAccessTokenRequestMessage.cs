/*
 * Request, carrying no data, to remove every stored access token.
 */
namespace BRANODEX.IdentityModel.Storage
{
    public class ClearAccessTokenRequestMessage : RequestMessage
    {
    }
}
