/*
 * Request carrying one cookie to insert or replace in storage.
 */
namespace BRANODEX.IdentityModel.Storage
{
    public class AddOrUpdateCookieRequestMessage : RequestMessage
    {
        public Cookie Cookie { get; set; }
    }
}
