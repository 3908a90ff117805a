/*
 * Cookies to remove: all of Authority, or only those named Name.
 */
namespace BRANODEX.IdentityModel.Storage
{
    public class RemoveCookieRequestMessage : RequestMessage
    {
        public string Authority { get; set; }

        public string Name { get; set; }
    }
}
