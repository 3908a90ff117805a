/*
 * Adds the nonce query parameter to a request, either a given value or a new random one.
 */
namespace BRANODEX.IdentityModel
{
    using System;

    public static class NonceExtensions
    {
        public static IRequestMessage SetNonce(this IRequestMessage request, string nonce)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            if (string.IsNullOrEmpty(nonce))
            {
                throw new ArgumentNullException(nameof(nonce));
            }

            return request.SetQueryParameter("nonce", nonce);
        }

        /// <summary>
        /// Sets a new random nonce.
        /// </summary>
        public static IRequestMessage SetNonce(this IRequestMessage request)
        {
            // Each call draws 32 new random bytes and encodes them with GetBase64UrlString, so
            // separate requests get unrelated nonces.
            return request.SetNonce(CryptographyUtility.GetBase64UrlString(CryptographyUtility.GetRandomBytes(32)));
        }
    }
}
