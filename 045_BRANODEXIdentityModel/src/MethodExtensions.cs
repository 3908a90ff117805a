/*
 * Sets the HTTP method of a request, and accepts only named members of the Method enum.
 */
namespace BRANODEX.IdentityModel
{
    using System;

    public static class MethodExtensions
    {
        public static IRequestMessage SetMethod(this IRequestMessage request, Method method)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            // Enum.IsDefined rejects any value cast from a number that has no named member, such
            // as (Method)99, with a NotSupportedException that names the value.
            if (!Enum.IsDefined(typeof(Method), method))
            {
                throw new NotSupportedException($"Method Not Defined: {method}");
            }

            request.Method = method;

            return request;
        }

        public static IRequestMessage SetGetMethod(this IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            // The shortcuts go through SetMethod, so they share its check and still return the
            // same request.
            request.SetMethod(Method.Get);
            
            return request;
        }

        public static IRequestMessage SetPostMethod(this IRequestMessage request)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }
            
            request.SetMethod(Method.Post);

            return request;
        }
    }
}
