/*
 * Empty reply showing that every stored access token was removed.
 */
namespace BRANODEX.IdentityModel.Storage
{
    public class ClearAccessTokenResponseMessage : ResponseMessage
    {
    }
}
