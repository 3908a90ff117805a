/*
 * Reads and writes the PKCE query parameters code_challenge, code_challenge_method and
 * code_verifier on a request message. The Has methods test presence only; the Set methods reject a
 * null request or a null or empty value with ArgumentNullException and return the same request so
 * calls can be chained. AddCodeChallengeHandler and AddCodeVerifierHandler use the Has checks to
 * avoid overwriting values a caller set.
 */
using System;

namespace BRANODEX.IdentityModel
{
    public static class ProofKeyForCodeExchangeExtensions
    {
        public static bool HasCodeChallenge(this IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            // Presence alone counts; the value itself is not inspected.
            return request.HasQueryParameter("code_challenge");
        }

        public static IRequestMessage SetCodeChallenge(this IRequestMessage request, string codeChallenge)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            if (string.IsNullOrEmpty(codeChallenge) == true)
            {
                throw new ArgumentNullException(nameof(codeChallenge));
            }

            request.SetQueryParameter("code_challenge", codeChallenge);
            return request;
        }

        public static IRequestMessage SetCodeChallengeMethod(this IRequestMessage request, string codeChallengeMethod)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            if (string.IsNullOrEmpty(codeChallengeMethod) == true)
            {
                throw new ArgumentNullException(nameof(codeChallengeMethod));
            }

            // The method travels as its own parameter next to code_challenge, and the two setters
            // are independent, so a caller has to set both.
            request.SetQueryParameter("code_challenge_method", codeChallengeMethod);
            return request;
        }

        public static bool HasCodeVerifier(this IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            // The verifier is also a query parameter, checked the same way as the challenge.
            return request.HasQueryParameter("code_verifier");
        }

        public static IRequestMessage SetCodeVerifier(this IRequestMessage request, string codeVerifier)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            if (string.IsNullOrEmpty(codeVerifier) == true)
            {
                throw new ArgumentNullException(nameof(codeVerifier));
            }

            request.SetQueryParameter("code_verifier", codeVerifier);
            return request;
        }
    }
}
