using System;
using System.Linq;
using BRANODEX.IdentityModel;

namespace BRANODEX.Connect.Twinfield
{
    public static class IntrospectionExtensions
    {
        /// <summary>
        /// The cluster that serves the user's organisation, from the "twf.clusterUrl" claim of the token.
        /// </summary>
        public static Uri GetClusterUri(this IIntrospection introspection)
        {
            if (introspection == null)
            {
                throw new ArgumentNullException(nameof(introspection));
            }

            var claim = introspection.Claims?.FirstOrDefault(c => c.Type == "twf.clusterUrl");
            if (claim == null)
            {
                throw new ApiClientException("Het token noemt geen Twinfield cluster.");
            }

            return new Uri(claim.Value);
        }
    }
}
