/*
 * Produces an authorization client through a single parameterless creation method.
 */
namespace BRANODEX.IdentityModel
{
    public interface IAuthorizationClientFactory
    {
        IAuthorizationClient CreateClient();
    }
}
