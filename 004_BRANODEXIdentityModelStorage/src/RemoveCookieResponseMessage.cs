/*
 * Empty acknowledgement that a cookie removal request was handled.
 */
namespace BRANODEX.IdentityModel.Storage
{
    public class RemoveCookieResponseMessage : ResponseMessage
    {

    }
}
