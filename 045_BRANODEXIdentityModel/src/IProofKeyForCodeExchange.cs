/*
 * Holds a PKCE code verifier, its code challenge, and the challenge method name.
 */
namespace BRANODEX.IdentityModel
{
    public interface IProofKeyForCodeExchange
    {
        string CodeVerifier { get; }
        string CodeChallenge { get; }
        string CodeChallengeMethod { get; }
    }
}
