/*
 * Response message built from the URI of the request that produced it.
 */
namespace BRANODEX.IdentityModel
{
    internal class HttpClientResponseMessage : Message, IResponseMessage
    {
        public HttpClientResponseMessage(System.Uri uri) : base(uri)
        {
        }

        public HttpClientResponseMessage(string uriString) : base(uriString)
        {
        }
    }
}
