/*
 * Empty reply showing that every stored cookie was removed.
 */
namespace BRANODEX.IdentityModel.Storage
{
    public class ClearCookieResponseMessage : ResponseMessage
    {
    }
}
