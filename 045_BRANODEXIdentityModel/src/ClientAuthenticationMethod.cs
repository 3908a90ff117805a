/*
 * Chooses how a client proves itself; only two distinct values exist, and every other name aliases
 * one.
 */
namespace BRANODEX.IdentityModel
{
    public enum ClientAuthenticationMethod
    {
        Parameters,
        Header,
        // The names the callers use.
        None = Parameters,
        PostValues = Parameters,
        ClientSecretPost = Parameters,
        PrivateKey = Parameters,
        ClientSecretBasic = Header
    }
}
