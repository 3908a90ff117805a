/*
 * Reads and writes error fields kept in a response's properties: the error code, its description
 * and its URI. Each Is...Error test compares GetError with one fixed code using ordinal,
 * case-sensitive equality, so a response without an error tests false for every code. The
 * Set...Error helpers write their code through SetError, which adds a property entry and does not
 * replace an existing one. Only some codes have setters; the others can only be tested.
 */
namespace BRANODEX.IdentityModel
{
    using System;
    using System.Linq;

    public static class ErrorExtensions
    {
        public static bool IsError(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            // Only the presence of the "error" key decides, so an entry whose value list is empty
            // or holds null still counts as an error.
            return response.HasProperty("error");
        }

        public static string GetError(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            // GetProperty yields an empty list for a missing key, so this returns null without
            // throwing. When there are several values, only the first is returned.
            return response.GetProperty("error")
                           .FirstOrDefault();
        }

        public static IResponseMessage SetError(this IResponseMessage response, string error)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            // An empty code is rejected just like null, so the error property is never written
            // with blank text.
            if (string.IsNullOrEmpty(error))
            {
                throw new ArgumentNullException(nameof(error));
            }

            // For the Dictionary that a Message creates, properties are added with Add. Setting an
            // error on a response that already has one therefore throws ArgumentException and does
            // not overwrite the old error.
            return response.SetProperty("error", error);
        }

        public static bool IsAccessDeniedError(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            // The == operator compares ordinally, so "Access_Denied" or a value with trailing
            // spaces does not match.
            return response.GetError() == "access_denied";
        }

        public static IResponseMessage SetAccessDeniedError(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }
            
            return response.SetError("access_denied");
        }

        public static bool IsInvalidClientError(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            return response.GetError() == "invalid_client";
        }

        public static bool IsInvalidGrantError(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            return response.GetError() == "invalid_grant";
        }

        public static bool IsInvalidRequestError(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            return response.GetError() == "invalid_request";
        }

        public static IResponseMessage SetInvalidRequestError(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }
            
            return response.SetError("invalid_request");
        }

        public static bool IsInvalidScopeError(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            return response.GetError() == "invalid_scope";
        }

        public static bool IsUnauthorizedClientError(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            return response.GetError() == "unauthorized_client";
        }

        public static bool IsUnsupportedGrantError(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            // The code matched is "unsupported_grant_type"; a shorter "unsupported_grant" does not
            // match.
            return response.GetError() == "unsupported_grant_type";
        }

        public static bool IsUnsupportedResponseTypeError(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            return response.GetError() == "unsupported_response_type";
        }

        public static bool IsUnsupportedTokenTypeError(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            return response.GetError() == "unsupported_token_type";
        }

        public static bool IsServerError(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            return response.GetError() == "server_error";
        }

        public static IResponseMessage SetServerError(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }
            
            // Like the other setters, this returns the same response so that calls can be chained;
            // a null response throws before any code is written.
            return response.SetError("server_error");
        }

        public static bool IsTemporaryUnavailableError(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            // The method name says Temporary, but the code compared is "temporarily_unavailable".
            // SetTemporaryUnavailableError writes that same spelling, so the writer and the test
            // agree.
            return response.GetError() == "temporarily_unavailable";
        }

        public static IResponseMessage SetTemporaryUnavailableError(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }
            
            return response.SetError("temporarily_unavailable");
        }

        public static bool HasErrorDescription(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            // Description and URI are optional fields that go with the error code. Their getters
            // return null when the field is absent, because an empty property list has no first
            // element.
            return response.HasProperty("error_description");
        }

        public static string GetErrorDescription(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            return response.GetProperty("error_description")
                           .FirstOrDefault();
        }

        public static bool HasErrorUri(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            return response.HasProperty("error_uri");
        }

        public static string GetErrorUri(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            // The URI comes back as raw text and is not parsed, so a malformed value is returned
            // without an error.
            return response.GetProperty("error_uri")
                           .FirstOrDefault();
        }
    }
}
