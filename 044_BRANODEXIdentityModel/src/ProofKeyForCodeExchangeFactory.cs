/*
 * Builds a fresh PKCE pair on each Create call: 32 bytes from GetRandomBytes encoded as base64url
 * form the verifier, the base64url form of ComputeHash over that verifier string forms the
 * challenge, and the method is labeled "S256".
 */
namespace BRANODEX.IdentityModel
{
    public class ProofKeyForCodeExchangeFactory : IProofKeyForCodeExchangeFactory
    {
        private const string CodeChallengeMethod = "S256";

        public IProofKeyForCodeExchange Create()
        {
            string codeVerifier = CryptographyUtility.GetBase64UrlString(CryptographyUtility.GetRandomBytes(32));
            string codeChallenge = CryptographyUtility.GetBase64UrlString(CryptographyUtility.ComputeHash(codeVerifier));

            return new ProofKeyForCodeExchange(codeVerifier, codeChallenge, CodeChallengeMethod);
        }
    }
}
