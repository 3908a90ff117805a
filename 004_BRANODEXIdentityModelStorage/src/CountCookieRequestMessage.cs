/*
 * Request for the number of stored cookies under Authority, optionally narrowed to one Name.
 */
namespace BRANODEX.IdentityModel.Storage
{
    public class CountCookieRequestMessage : RequestMessage
    {
        public string Authority { get; set; }

        public string Name { get; set; }
    }
}
