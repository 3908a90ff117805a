/*
 * Hands out a PKCE verifier, challenge and method set through a getter.
 */
namespace BRANODEX.IdentityModel
{
    public interface IProofKeyForCodeExchangeProvider
    {
        IProofKeyForCodeExchange GetProofKeyForCodeExchange();
    }
}
