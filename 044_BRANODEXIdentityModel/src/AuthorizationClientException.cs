using System;

namespace BRANODEX.IdentityModel
{
    /// <summary>
    /// Represents errors that occur during authorization client - related operations.
    /// </summary>
    public class AuthorizationClientException : Exception
    {

        /// <summary>
        /// Initializes a new instance of <see cref="AuthorizationClientException"/> class.
        /// </summary>
        public AuthorizationClientException(string message)
            : base(message)
        {
        }

        /// <summary>
        /// Initializes a new instance of <see cref="AuthorizationClientException"/> class.
        /// </summary>
        public AuthorizationClientException(string message, Exception innerException)
            : base(message, innerException)
        {
        }
    }
}
