using System;
using System.Security.Principal;

using BRANODEX.IdentityModel.Client;
using BRANODEX.IdentityModel.Exceptions;
using BRANODEX.IdentityModel.Messages;

namespace BRANODEX.IdentityModel
{
    public static partial class AuthorizationExtensions
    {
        /// <summary>
        /// Validates arguments here so a bad method value fails before any credentials object is
        /// built; the password may be null or empty.
        /// </summary>
        public static IRequestMessage SetBasicAuthenticationAuthorization(
            this IRequestMessage request,
            string userName,
            string password,
            BasicAuthenticationMethod method = BasicAuthenticationMethod.Basic)
        {
            if (request == null)
            {
                throw new ArgumentNullException(nameof(request));
            }

            if (string.IsNullOrEmpty(userName))
            {
                throw new ArgumentNullException(nameof(userName));
            }

            // Guards against values cast to BasicAuthenticationMethod that have no defined member.
            if (!Enum.IsDefined(typeof(BasicAuthenticationMethod), method))
            {
                throw new ArgumentOutOfRangeException($"Basic Authentication Method Not Defined: {method}");
            }

            var authentication = new BasicAuthentication(userName, password);
            request.SetBasicAuthenticationAuthorization(authentication, method);

            return request;
        }
    }
}
