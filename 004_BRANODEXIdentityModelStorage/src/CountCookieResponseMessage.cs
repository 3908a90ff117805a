/*
 * Reply carrying how many stored cookies matched a count request.
 */
namespace BRANODEX.IdentityModel.Storage
{
    public class CountCookieResponseMessage : ResponseMessage
    {
        public int Count { get; set; }
    }
}
