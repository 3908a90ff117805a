/*
 * Reply listing the matched cookies, empty when none match.
 */
namespace BRANODEX.IdentityModel.Storage
{
    public class GetCookieResponseMessage : ResponseMessage
    {
        public Cookie[] Cookies { get; set; }
    }
}
