/*
 * Reads and writes the response_type query parameter of a request. The authorization code helpers
 * use these methods to set and test the "code" value.
 */
namespace BRANODEX.IdentityModel
{
    using System;
    using System.Linq;

    public static class ResponseTypeExtensions
    {
        public static bool HasResponseType(this IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            return request.HasQueryParameter("response_type");
        }

        public static string GetResponseType(this IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            if (!request.HasResponseType())
            {
                return null;
            }

            // If the parameter was set more than once, only its first value is returned; a missing
            // parameter has already returned null above.
            return request.GetQueryParameter("response_type")
                          .FirstOrDefault();
        }

        public static IRequestMessage SetResponseType(this IRequestMessage request, string responseType)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            // Empty text is rejected just like null, which keeps blank response types out of the
            // query.
            if (string.IsNullOrEmpty(responseType))
            {
                throw new ArgumentNullException(nameof(responseType));
            }

            return request.SetQueryParameter("response_type", responseType);
        }
    }
}
