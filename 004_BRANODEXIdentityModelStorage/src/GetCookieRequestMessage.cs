/*
 * Request for stored cookies of Authority, limited to Name when it is not empty.
 */
namespace BRANODEX.IdentityModel.Storage
{
    public class GetCookieRequestMessage : RequestMessage
    {
        public string Authority { get; set; }

        public string Name { get; set; }
    }
}
