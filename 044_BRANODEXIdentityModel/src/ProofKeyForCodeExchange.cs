/*
 * Immutable carrier for a PKCE verifier, challenge and challenge method; being internal, it
 * reaches callers only as IProofKeyForCodeExchange.
 */
using System;

namespace BRANODEX.IdentityModel
{
    internal class ProofKeyForCodeExchange : IProofKeyForCodeExchange
    {
        public ProofKeyForCodeExchange(string codeVerifier, string codeChallenge, string codeChallengeMethod)
        {
            // Each argument is checked just before it is stored, in verifier, challenge, method
            // order; the first null or empty one throws ArgumentNullException naming it.
            if (string.IsNullOrEmpty(codeVerifier) == true)
            {
                throw new ArgumentNullException(nameof(codeVerifier));
            }

            CodeVerifier = codeVerifier;

            if (string.IsNullOrEmpty(codeChallenge) == true)
            {
                throw new ArgumentNullException(nameof(codeChallenge));
            }

            CodeChallenge = codeChallenge;

            if (string.IsNullOrEmpty(codeChallengeMethod) == true)
            {
                throw new ArgumentNullException(nameof(codeChallengeMethod));
            }

            CodeChallengeMethod = codeChallengeMethod;
        }

        public string CodeVerifier { get; }

        public string CodeChallenge { get; }
        
        public string CodeChallengeMethod { get; }
    }
}
