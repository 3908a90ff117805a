/*
 * Sets and tests the scope of a request as a query parameter. It also tests for a scope field on a
 * response, which is kept in the response's properties, not its query.
 */
namespace BRANODEX.IdentityModel
{
    using System;

    public static partial class ScopeExtensions
    {
        public static bool HasScope(this IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            return request.HasQueryParameter("scope");
        }

        public static IRequestMessage SetScope(this IRequestMessage request, string scope)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            if (string.IsNullOrEmpty(scope))
            {
                throw new ArgumentNullException(nameof(scope));
            }

            // The text is stored as one value exactly as given; its parts are neither split nor
            // validated here.
            return request.SetQueryParameter("scope", scope);
        }

        public static IRequestMessage SetScope(this IRequestMessage request, IScope scope)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            if (scope == null)
            {
                throw new ArgumentNullException(nameof(scope));
            }

            // The scope object's ToString supplies the parameter text. If that text is empty, the
            // string overload throws ArgumentNullException naming scope.
            request.SetScope(scope.ToString());

            return request;
        }

        public static bool HasScope(this IResponseMessage response)
        {
            if (response == null)
            {
                throw new ArgumentNullException(nameof(response));
            }

            // Only presence is tested, so a scope entry with no values still counts.
            return response.HasProperty("scope");
        }
    }
}
