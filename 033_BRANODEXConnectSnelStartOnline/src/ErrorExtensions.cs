/*
 * Recognises the token endpoint's error for a malformed client key by exact, case-sensitive
 * comparison with its full message, so any change in that wording yields false.
 */
using System;
using BRANODEX.IdentityModel;

namespace BRANODEX.Connect.SnelStartOnline
{
    public static class ErrorExtensions
    {
        public static bool IsInvalidClientKeyError(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            return response.GetError() == "GrantType clientkey was found. Invalid length for a Base-64 char array or string.";
        }
    }
}
