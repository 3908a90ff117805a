/*
 * Creates a PKCE verifier, challenge and method set on request.
 */
namespace BRANODEX.IdentityModel
{
    public interface IProofKeyForCodeExchangeFactory
    {
        IProofKeyForCodeExchange Create();
    }
}
