/*
 * Empty reply showing that the add-or-update request was handled.
 */
namespace BRANODEX.IdentityModel.Storage
{
    public class AddOrUpdateAccessTokenResponseMessage : ResponseMessage
    {
    }
}
