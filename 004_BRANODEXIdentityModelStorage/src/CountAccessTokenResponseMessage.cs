/*
 * Reply holding how many stored tokens passed the count filter.
 */
namespace BRANODEX.IdentityModel.Storage
{
    public class CountAccessTokenResponseMessage : ResponseMessage
    {
        public int Count { get; set; }
    }
}
