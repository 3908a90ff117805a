namespace BRANODEX.Services
{
    /// <summary>
    /// Carries an authentication error code next to the message, so callers can branch on the code
    /// rather than parse the text.
    /// </summary>
    public class AuthenticatieException : ServiceException
    {
        #region Constructors and Destructors

        /// <summary>
        /// The constructor to create a new exception
        /// </summary>
        /// <param name="errorCode">The error code.</param>
        /// <param name="message">The message describing the exception.</param>
        public AuthenticatieException(AuthenticatieError errorCode, string message)
           : base(message)
        {
            // Read-only after construction, so the code always matches the reason the exception
            // was created.
            this.ErrorCode = errorCode;
        }

        #endregion

        #region Properties

        /// <summary>
        /// The error code for the exception
        /// </summary>
        public AuthenticatieError ErrorCode { get; }

        #endregion
    }
}
