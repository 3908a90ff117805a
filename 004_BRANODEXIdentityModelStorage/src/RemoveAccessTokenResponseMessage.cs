/*
 * Empty acknowledgement that a token removal request was handled.
 */
namespace BRANODEX.IdentityModel.Storage
{
    public class RemoveAccessTokenResponseMessage : ResponseMessage
    {
    }
}
