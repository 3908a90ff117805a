/*
 * The two verbs a request can use: GET and POST.
 */
namespace BRANODEX.IdentityModel
{
    public enum Method
    {
        Get,
        Post
    }
}
